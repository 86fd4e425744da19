' Menú Ficheros: productos, categorías, atributos, marcas, clientes, proveedores, vendedores,
' formas de pago, usuarios y parámetros, abiertos desde el menú principal como lo hace el usuario.

Public Class FicherosTests

    ''' <summary>Pulsa con el ratón la fila de la lista (la selecciona y hace clic).</summary>
    Private Sub Pulsar(lista As ListView, fila As ListViewItem)
        ' Clearing first leaves exactly this row selected, so the OnClick raised by Lanzar reads
        ' this row and not one left selected by an earlier step.
        lista.SelectedItems.Clear()
        fila.Selected = True
        Lanzar(lista, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Base limpia con la fila de parámetros de una tienda ya configurada (IVA 21, 10 y 4 %) y sus formas de pago.</summary>
    Private Sub BaseConParametros()
        ' BaseLimpia must come first because the UPDATE changes its parameters row. '02'
        ' Transferencia is added next to the Contado form ('00') that the clean base already
        ' holds, as the new-base and payment-form tests show.
        BaseLimpia()
        SQL("UPDATE tpv_parametros SET TipoIva1=21, TipoIva2=10, TipoIva3=4;" &
            "INSERT INTO tpv_formaspago (Clave, Descripcion) VALUES ('02','Transferencia')")
    End Sub

    ''' <summary>Abre Artículos, lee el producto de ese código y hace lo pedido en la pantalla.</summary>
    Private Sub EnProducto(codigo As String, accion As Action(Of LorroRex.Productos))
        EnPantalla(Of LorroRex.Productos)(Function(c) c.ArtículosToolStripMenuItem,
            Sub(f)
                ' The code box takes focus before Intro, as when the user types there. The Intro
                ' loads the product, or the product that owns a combination code, before accion
                ' runs on the loaded screen.
                f.TextBoxExt_00.Focus()
                Intro(f.TextBoxExt_00, codigo)
                accion(f)
            End Sub)
    End Sub

    ''' <summary>En la pestaña de búsqueda de Proveedores, busca los de nombre que empiece por o contenga ese texto.</summary>
    Private Sub BuscarPorNombre(f As LorroRex.Proveedores, selector As String, texto As String)
        ' The search lives on TabPageAdv3, and the selector takes 'Empiece' or 'Contenga'. The
        ' hits fill ListView1, where Pulsar can click them.
        f.TabControlAdv1.SelectedTab = f.TabPageAdv3
        f.cbSelector.SelectedItem = selector
        f.cbCampo.SelectedItem = "Nombre"
        f.TextBoxExt_21.Text = texto
        f.btnBuscar.PerformClick()
    End Sub

    ''' <summary>
    ''' Saves a client, finds it by a substring of its name, clicks the hit to reload the fields and
    ''' deletes it. The stored FormaPago is checked inside the screen, before the delete. The delete
    ''' confirmation is the only message, so the save itself raised none.
    ''' </summary>
    <Fact>
    Public Sub UnClienteSeGuardaConSuFormaDePagoSeEncuentraYSeBorra()
        BaseConParametros()
        Dim nombre As String = Nothing, formaPago As String = Nothing
        EnPantalla(Of LorroRex.Clientes)(Function(c) c.ClientesToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "12345678Z"
                f.TextBoxExt_02.Text = "Ana Pérez"
                f.TextBoxExt_06.Text = "Lugo"
                f.cbFormasPago.SelectedItem = "Transferencia"
                f.btnGuardar.PerformClick()
                f.TabControlAdv1.SelectedTab = f.TabPageAdv3
                f.cbSelector.SelectedItem = "Contenga"
                f.cbCampo.SelectedItem = "Nombre"
                f.TextBoxExt_21.Text = "Pérez"
                f.btnBuscar.PerformClick()
                Pulsar(f.ListView1, f.ListView1.Items(0))
                nombre = f.TextBoxExt_02.Text
                formaPago = f.cbFormasPago.Text
                Assert.Equal("02", Valor("SELECT FormaPago FROM tpv_clientes WHERE Codigo=1 AND Nif='12345678Z' AND Poblacion='Lugo'"))
                ' The answer is set before btnEliminar because the confirmation is asked during
                ' that click.
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal({"¿Desea ELIMINAR el registro ?"}, Mensajes.ToArray())
        Assert.Equal("Ana Pérez", nombre)
        Assert.Equal("Transferencia", formaPago)
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_clientes")))
    End Sub

    ''' <summary>
    ''' Only BaseLimpia runs here, so the parameters row is not updated. A client with no payment
    ''' form chosen and a supplier with 'Contado' must both store '00', and neither save may raise a
    ''' message.
    ''' </summary>
    <Fact>
    Public Sub EnUnaBaseNuevaSeGuardanUnClienteYUnProveedorAlContado()
        BaseLimpia()
        EnPantalla(Of LorroRex.Clientes)(Function(c) c.ClientesToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "12345678Z"
                f.TextBoxExt_02.Text = "Ana Pérez"
                f.cbTiposIva.SelectedIndex = 1
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Empty(Mensajes)
        EnPantalla(Of LorroRex.Proveedores)(Function(c) c.ProveedoresToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "B12345678"
                f.TextBoxExt_02.Text = "Textiles Norte"
                f.cbFormasPago.SelectedItem = "Contado"
                f.cbTiposIva.SelectedIndex = 1
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Empty(Mensajes)
        Assert.Equal("Ana Pérez=00", Valor("SELECT CONCAT(Nombre, '=', FormaPago) FROM tpv_clientes"))
        Assert.Equal("Textiles Norte=00", Valor("SELECT CONCAT(Nombre, '=', FormaPago) FROM tpv_proveedores"))
    End Sub

    ''' <summary>
    ''' Code 7 already exists, so typing '000007' must report the duplicate with the padded code.
    ''' Changing the code to '000008' on the same screen must then save the same data as client 8,
    ''' leaving Luis Gil untouched.
    ''' </summary>
    <Fact>
    Public Sub UnClienteConCodigoRepetidoNoImpideGuardarElSiguiente()
        BaseConParametros()
        SQL("INSERT INTO tpv_clientes (Codigo, Nombre, FormaPago, TipoIva) VALUES (7, 'Luis Gil', '00', 1)")
        EnPantalla(Of LorroRex.Clientes)(Function(c) c.ClientesToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_00.Text = "000007"
                f.TextBoxExt_01.Text = "12345678Z"
                f.TextBoxExt_02.Text = "Ana Pérez"
                f.btnGuardar.PerformClick()
                f.TextBoxExt_00.Text = "000008"
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Equal({"Registro duplicado cliente : 000007"}, Mensajes.ToArray())
        Assert.Equal("7=Luis Gil,8=Ana Pérez", Valor("SELECT GROUP_CONCAT(CONCAT(Codigo, '=', Nombre) ORDER BY Codigo) FROM tpv_clientes"))
    End Sub

    ''' <summary>
    ''' Typing '7' and pressing Intro pads it to six digits ('000007') and loads client 7's name.
    ''' Intro on TextBoxExt_01 then moves focus to TextBoxExt_02 with its whole text selected: 8
    ''' characters for 'Luis Gil'.
    ''' </summary>
    <Fact>
    Public Sub EnClientesIntroPasaAlCampoSiguienteYElCodigoTecleadoLeeElCliente()
        BaseConParametros()
        SQL("INSERT INTO tpv_clientes (Codigo, Nombre, FormaPago, TipoIva) VALUES (7, 'Luis Gil', '00', 1)")
        Dim codigo As String = Nothing, nombre As String = Nothing, activo As String = Nothing, seleccion As Integer
        EnPantalla(Of LorroRex.Clientes)(Function(c) c.ClientesToolStripMenuItem,
            Sub(f)
                f.TextBoxExt_00.Focus()
                f.TextBoxExt_00.Text = "7"
                Intro(f.TextBoxExt_00)
                codigo = f.TextBoxExt_00.Text
                nombre = f.TextBoxExt_02.Text
                Intro(f.TextBoxExt_01)
                activo = f.ActiveControl.Name
                seleccion = f.TextBoxExt_02.SelectionLength
            End Sub)
        Assert.Equal("000007", codigo)
        Assert.Equal("Luis Gil", nombre)
        Assert.Equal("TextBoxExt_02", activo)
        Assert.Equal("Luis Gil".Length, seleccion)
    End Sub

    ''' <summary>
    ''' Walks the whole product cycle: save, generate combinations for Talla S and M, give each its
    ''' own barcode, reload by a combination barcode and delete. The price typed as '12,50' is
    ''' stored as 12.5, appears as 12.500 in each combination and reads back as '12,50 €'.
    ''' </summary>
    <Fact>
    Public Sub UnProductoConDosCombinacionesSeGuardaSeEncuentraPorSuCodigoYSeBorra()
        BaseConParametros()
        SQL("INSERT INTO tpv_atributos_grupos (id, nombre) VALUES (1, 'Talla');" &
            "INSERT INTO tpv_atributos (id, nombre) VALUES (1, 'S'), (2, 'M');" &
            "INSERT INTO tpv_atributos_enlace (id_atributo, id_atributos_grupos) VALUES (1, 1), (2, 1)")
        Dim precio As Object = Nothing, combinaciones As Object = Nothing, nombre As String = Nothing, precioLeido As String = Nothing
        EnPantalla(Of LorroRex.Productos)(Function(c) c.ArtículosToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_00.Text = "8400000000017"
                Intro(f.TextBoxExt_00)
                f.TextBoxExt_01.Text = "Camiseta"
                f.cbTipoIVA.SelectedIndex = 1
                f.CurrencyTextBox_01.Focus()
                f.CurrencyTextBox_01.Text = "12,50"
                f.btnGuardar.PerformClick()
                ' The price is read right after saving, before the generator changes anything.
                precio = Valor("SELECT precio FROM tpv_productos WHERE ean13='8400000000017' AND nombre='Camiseta' AND IVA=1")
                f.TabControl.SelectedIndex = 2
                f.btnAbrirGenerador.PerformClick()
                f.lvGenerador.Items(1).Selected = True
                f.lvGenerador.Items(2).Selected = True
                f.btnGenerarCombinaciones.PerformClick()
                ' Each pass clicks the first row and updates its barcode. The result shows that S
                ' ends with ...024 and M with ...031.
                For Each codigo In {"8400000000024", "8400000000031"}
                    Pulsar(f.lvAtributos, f.lvAtributos.Items(0))
                    f.txtBarrasAtr.Text = codigo
                    f.btnActualizar.PerformClick()
                Next
                combinaciones = Valor("SELECT GROUP_CONCAT(CONCAT(descripcion, '=', ean13, '=', precio) ORDER BY ean13) FROM tpv_productos_atributos")
                f.TabControl.SelectedIndex = 0
                ' Nueva clears the screen, so the values read next come only from entering the
                ' combination code 8400000000031.
                f.btnNueva.PerformClick()
                f.TextBoxExt_00.Focus()
                f.TextBoxExt_00.Text = "8400000000031"
                Intro(f.TextBoxExt_00)
                nombre = f.TextBoxExt_01.Text
                precioLeido = f.CurrencyTextBox_01.Text
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal({"Seleccione impuestos para poder realizar cálculos", "Generación realizada con éxito",
                      "¿Desea ELIMINAR el producto con todos sus atributos?"}, Mensajes.ToArray())
        Assert.Equal(12.5D, CDec(precio))
        Assert.Equal("Talla: S=8400000000024=12.500,Talla: M=8400000000031=12.500", combinaciones)
        Assert.Equal("Camiseta", nombre)
        Assert.Equal("12,50 €", precioLeido)
        ' A sum of 0 over the three tables shows the delete removed the product, its combinations
        ' and their attribute rows together.
        Assert.Equal(0L, CLng(Valor("SELECT (SELECT COUNT(*) FROM tpv_productos) + (SELECT COUNT(*) FROM tpv_productos_atributos) + (SELECT COUNT(*) FROM tpv_productos_combinacion)")))
    End Sub

    ''' <summary>
    ''' Selecting generator items 1, 3, 5 and 6 gives Rojo, S, Corta and Larga, that is 1 × 1 × 2 =
    ''' 2 combinations. Each must keep all three attribute rows, and duplicating must copy both
    ''' combinations with three rows each. The query sorts by id_producto &lt;&gt; 1, which is false
    ''' (0) for the original, so originals come first.
    ''' </summary>
    <Fact>
    Public Sub LasCombinacionesDeTresGruposGuardanTodosSusAtributosYSeDuplicanEnteras()
        BaseConParametros()
        SQL("INSERT INTO tpv_atributos_grupos (id, nombre) VALUES (1, 'Color'), (2, 'Talla'), (3, 'Manga');" &
            "INSERT INTO tpv_atributos (id, nombre) VALUES (1, 'Rojo'), (2, 'S'), (3, 'Corta'), (4, 'Larga');" &
            "INSERT INTO tpv_atributos_enlace (id_atributo, id_atributos_grupos) VALUES (1, 1), (2, 2), (3, 3), (4, 3);" &
            "INSERT INTO tpv_productos (id, ean13, nombre, IVA) VALUES (1, '8400000000017', 'Camiseta', 1)")
        EnProducto("8400000000017",
            Sub(f)
                f.TabControl.SelectedIndex = 2
                f.btnAbrirGenerador.PerformClick()
                For Each i In {1, 3, 5, 6}
                    f.lvGenerador.Items(i).Selected = True
                Next
                f.btnGenerarCombinaciones.PerformClick()
                ' Yes is queued before btnDuplicar for the question that button asks.
                Responder(DialogResult.Yes)
                f.btnDuplicar.PerformClick()
            End Sub)
        ' Cada combinación, la original y la copia, con sus tres atributos.
        Assert.Equal("original:Color: Rojo | Talla: S | Manga: Corta=3,original:Color: Rojo | Talla: S | Manga: Larga=3," &
                     "copia:Color: Rojo | Talla: S | Manga: Corta=3,copia:Color: Rojo | Talla: S | Manga: Larga=3",
                     Valor("SELECT GROUP_CONCAT(CONCAT(IF(PA.id_producto = 1, 'original', 'copia'), ':', PA.descripcion, '=', (SELECT COUNT(*) FROM tpv_productos_combinacion PC WHERE PC.id_combinacion = PA.id_combinacion)) ORDER BY PA.id_producto <> 1, PA.descripcion) FROM tpv_productos_atributos PA"))
    End Sub

    ''' <summary>
    ''' Both attribute rows share id_combinacion 0, so a delete keyed on that id alone would also
    ''' remove the Falda row. The assertion requires product 2's row to remain.
    ''' </summary>
    <Fact>
    Public Sub BorrarUnaCombinacionNoTocaLaDeOtroProducto()
        BaseConParametros()
        SQL("INSERT INTO tpv_productos (id, ean13, nombre, IVA) VALUES (1, '8400000000017', 'Camiseta', 1), (2, '8400000000048', 'Falda', 1);" &
            "INSERT INTO tpv_productos_atributos (id_producto, id_combinacion, descripcion, ean13, cantidad, precio) VALUES " &
            "(1, 0, 'Talla: S', '8400000000024', 1, 10), (2, 0, 'Talla: M', '8400000000031', 1, 10)")
        EnProducto("8400000000017",
            Sub(f)
                f.TabControl.SelectedIndex = 2
                Pulsar(f.lvAtributos, f.lvAtributos.Items(0))
                Responder(DialogResult.Yes)
                f.btnBorrarAtr.PerformClick()
            End Sub)
        Assert.Equal("2=8400000000031", Valor("SELECT GROUP_CONCAT(CONCAT(id_producto, '=', ean13)) FROM tpv_productos_atributos"))
    End Sub

    ''' <summary>
    ''' The product is entered by its combination barcode. The new name goes to the product row,
    ''' while the price shown and saved belongs to the combination. The product keeps 12.500 with
    ''' quantity 4, and the combination becomes 14.000 with quantity 3.
    ''' </summary>
    <Fact>
    Public Sub UnProductoLeidoPorElCodigoDeSuCombinacionGuardaLosCambios()
        BaseConParametros()
        SQL("INSERT INTO tpv_productos (id, ean13, nombre, IVA, precio, cantidad) VALUES (5, '8400000000017', 'Camiseta', 1, 12.5, 4)",
            "INSERT INTO tpv_productos_atributos (id_producto, id_combinacion, descripcion, ean13, cantidad, precio) VALUES (5, 1, 'Talla: S', '8400000000024', 3, 12.5)")
        EnProducto("8400000000024",
            Sub(f)
                f.TextBoxExt_01.Text = "Camiseta larga"
                f.CurrencyTextBox_01.Focus()
                f.CurrencyTextBox_01.Text = "14,00"
                f.btnGuardar.PerformClick()
            End Sub)
        ' El nombre es del producto; el precio leído y guardado, de la combinación.
        Assert.Equal("Camiseta larga 12.500 4|14.000 3", Valor("SELECT CONCAT(P.nombre, ' ', P.precio, ' ', P.cantidad, '|', A.precio, ' ', A.cantidad) FROM tpv_productos P JOIN tpv_productos_atributos A ON A.id_producto = P.id"))
    End Sub

    ''' <summary>
    ''' Each Guardar fills one more required field, so one message comes per missing field, in the
    ''' order code, description, taxes. Eliminar with no article loaded asks for one, and no row
    ''' reaches tpv_productos.
    ''' </summary>
    <Fact>
    Public Sub ProductosPideCodigoDescripcionEImpuestosAntesDeGuardar()
        BaseConParametros()
        EnPantalla(Of LorroRex.Productos)(Function(c) c.ArtículosToolStripMenuItem,
            Sub(f)
                f.btnGuardar.PerformClick()
                f.TextBoxExt_00.Text = "8400000000017"
                f.btnGuardar.PerformClick()
                f.TextBoxExt_01.Text = "Camiseta"
                f.btnGuardar.PerformClick()
                f.btnEliminar.PerformClick()
            End Sub)
        ' El último lo da el cierre, que limpia los importes sin impuestos elegidos.
        Assert.Equal({"Indique código de barras", "Indique descripción", "Indique impuestos", "Seleccione artículo",
                      "Seleccione impuestos para poder realizar cálculos"}, Mensajes.ToArray())
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_productos")))
    End Sub

    ''' <summary>
    ''' Deja una foto JPEG del ancho dado en C:\EvvoLin\LorroRex\Imagenes (con MONO_IOMAP, bajo la
    ''' carpeta de trabajo) y devuelve su ruta.
    ''' </summary>
    Private Function Foto(nombre As String, ancho As Integer) As String
        ' CreateDirectory creates the folder when it is missing and returns it, so FullName gives
        ' the full path. Only the width differs between photos, which lets a test tell which image
        ' is on screen.
        Dim ruta = IO.Directory.CreateDirectory("C:/EvvoLin/LorroRex/Imagenes").FullName & "/" & nombre & ".jpg"
        Using b As New Bitmap(ancho, 30)
            b.Save(ruta, Imaging.ImageFormat.Jpeg)
        End Using
        Return ruta
    End Function

    ''' <summary>
    ''' The photo file is named after the product's barcode with the suffix _1. MenosFoto1 on tab 4
    ''' must remove that file from disk.
    ''' </summary>
    <Fact>
    Public Sub ElMenosDeLaFotoBorraSuFichero()
        BaseConParametros()
        SQL("INSERT INTO tpv_productos (ean13, nombre, IVA) VALUES ('8400000000017', 'Camiseta', 1)")
        Dim ruta = Foto("8400000000017_1", 40)
        EnProducto("8400000000017",
            Sub(f)
                f.TabControl.SelectedIndex = 4
                f.MenosFoto1.PerformClick()
            End Sub)
        Assert.False(IO.File.Exists(ruta))
    End Sub

    ''' <summary>
    ''' Widths of 40 and 50 pixels mark the two products. Siguiente from 8400000000017 must show the
    ''' 50-wide photo of 8400000000024, and Anterior must bring back the 40-wide one.
    ''' </summary>
    <Fact>
    Public Sub ConLasFotosALaVistaSePasaDeUnProductoAOtro()
        BaseConParametros()
        SQL("INSERT INTO tpv_productos (ean13, nombre, IVA) VALUES ('8400000000017', 'Camiseta', 1), ('8400000000024', 'Pantalón', 1)")
        Foto("8400000000017_1", 40)
        Foto("8400000000024_1", 50)
        Dim anchos As New List(Of Integer)
        EnProducto("8400000000017",
            Sub(f)
                f.TabControl.SelectedIndex = 4
                f.btnFichaSiguiente.PerformClick()
                anchos.Add(f.Foto1.Image.Width)
                f.btnFichaAnterior.PerformClick()
                anchos.Add(f.Foto1.Image.Width)
            End Sub)
        Assert.Equal({50, 40}, anchos)
    End Sub

    ''' <summary>
    ''' Ids 10, 9 and 100 are added out of order, and clicking column 0 must sort them as numbers
    ''' (9,10,100), not as text (10,100,9). Row 2 (100) is then renamed and row 0 (9) deleted. Each
    ''' remaining row carries prestashop = 1.
    ''' </summary>
    <Fact>
    Public Sub LasCategoriasSeAnadenOrdenanPorNumeroCambianYBorran()
        BaseConParametros()
        Dim orden As String = Nothing
        EnPantalla(Of LorroRex.Familias)(Function(c) c.FamiliasToolStripMenuItem,
            Sub(f)
                For Each cat In {({"10", "Niña"}), ({"9", "Niño"}), ({"100", "Bebé"})}
                    f.btnNueva.PerformClick()
                    f.TextBoxExt_00.Text = cat(0)
                    f.TextBoxExt_01.Text = cat(1)
                    f.btnGuardar.PerformClick()
                Next
                Lanzar(f.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
                orden = String.Join(",", f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Pulsar(f.ListView1, f.ListView1.Items(2))
                f.TextBoxExt_01.Text = "Bebés"
                f.btnGuardar.PerformClick()
                Pulsar(f.ListView1, f.ListView1.Items(0))
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal("9,10,100", orden)
        Assert.Equal("10=Niña=1,100=Bebés=1", Valor("SELECT GROUP_CONCAT(CONCAT(id, '=', nombre, '=', prestashop) ORDER BY id) FROM tpv_categorias"))
    End Sub

    ''' <summary>
    ''' Nueva after reading a category must detach it, so the following Eliminar must not delete the
    ''' category read before; Hogar must still exist once.
    ''' </summary>
    <Fact>
    Public Sub EliminarTrasPulsarNuevaNoBorraLaCategoriaLeida()
        BaseConParametros()
        EnPantalla(Of LorroRex.Familias)(Function(c) c.FamiliasToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "Hogar"
                f.btnGuardar.PerformClick()
                Pulsar(f.ListView1, f.ListView1.Items(0))
                f.btnNueva.PerformClick()
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_categorias WHERE nombre='Hogar'")))
    End Sub

    ''' <summary>
    ''' Double-clicking the group opens the Atributo form, which is found among the open forms
    ''' because the test does not create it. Values S, M and L get ids 1, 2 and 3. M is found by its
    ''' second column and deleted, leaving ids 1 and 3, both linked to group 1.
    ''' </summary>
    <Fact>
    Public Sub LosGruposDeAtributosYSusValoresSeAnadenYBorran()
        BaseConParametros()
        EnPantalla(Of LorroRex.Atributos)(Function(c) c.AtributosToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "Talla"
                f.btnGuardar.PerformClick()
                f.ListView1.Items(0).Selected = True
                Lanzar(f.ListView1, "OnDoubleClick", EventArgs.Empty)
                Dim a = Application.OpenForms.OfType(Of LorroRex.Atributo)().Single()
                For Each nombre In {"S", "M", "L"}
                    a.btnNueva.PerformClick()
                    a.TextBoxExt_01.Text = nombre
                    a.btnGuardar.PerformClick()
                Next
                Pulsar(a.ListView1, a.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "M"))
                Responder(DialogResult.Yes)
                a.btnEliminar.PerformClick()
                a.Close()
            End Sub)
        Assert.Equal("1=Talla", Valor("SELECT GROUP_CONCAT(CONCAT(id, '=', nombre)) FROM tpv_atributos_grupos"))
        Assert.Equal("1=S=1,3=L=1", Valor("SELECT GROUP_CONCAT(CONCAT(a.id, '=', a.nombre, '=', e.id_atributos_grupos) ORDER BY a.id) FROM tpv_atributos a JOIN tpv_atributos_enlace e ON e.id_atributo = a.id"))
    End Sub

    ''' <summary>
    ''' The apostrophe in Levi's must not break the save. Row 1 (Mayoral) is renamed and row 0
    ''' (Levi's) deleted, so only id 2 survives, with its new name.
    ''' </summary>
    <Fact>
    Public Sub LasMarcasSeAnadenCambianYBorran()
        BaseConParametros()
        EnPantalla(Of LorroRex.Marcas)(Function(c) c.MarcasToolStripMenuItem,
            Sub(f)
                For Each marca In {"Levi's", "Mayoral"}
                    f.btnNueva.PerformClick()
                    f.TextBoxExt_01.Text = marca
                    f.btnGuardar.PerformClick()
                Next
                Pulsar(f.ListView1, f.ListView1.Items(1))
                f.TextBoxExt_01.Text = "Mayoral Kids"
                f.btnGuardar.PerformClick()
                Pulsar(f.ListView1, f.ListView1.Items(0))
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal("2=Mayoral Kids", Valor("SELECT GROUP_CONCAT(CONCAT(id, '=', nombre)) FROM tpv_marcas"))
    End Sub

    ''' <summary>
    ''' Searching names that start with 'Textil' and clicking the hit reloads the saved supplier.
    ''' Code 1 stores TipoIva 1 from combo index 1 and the account 4000001.
    ''' </summary>
    <Fact>
    Public Sub UnProveedorSeGuardaConSuFormaDePagoYSeEncuentra()
        BaseConParametros()
        Dim nombre As String = Nothing, formaPago As String = Nothing
        EnPantalla(Of LorroRex.Proveedores)(Function(c) c.ProveedoresToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "B12345678"
                f.TextBoxExt_02.Text = "Textiles Norte"
                f.cbFormasPago.SelectedItem = "Transferencia"
                f.cbTiposIva.SelectedIndex = 1
                f.btnGuardar.PerformClick()
                BuscarPorNombre(f, "Empiece", "Textil")
                Pulsar(f.ListView1, f.ListView1.Items(0))
                nombre = f.TextBoxExt_02.Text
                formaPago = f.cbFormasPago.Text
            End Sub)
        Assert.Empty(Mensajes)
        Assert.Equal("Textiles Norte", nombre)
        Assert.Equal("Transferencia", formaPago)
        Assert.Equal("B12345678=02=1=4000001", Valor("SELECT CONCAT(Nif, '=', FormaPago, '=', TipoIva, '=', CuentaContable) FROM tpv_proveedores WHERE Codigo=1"))
    End Sub

    ''' <summary>
    ''' Supplier 2 holds '09', which is not a payment form in the base. Loading it after supplier 1
    ''' ('02') must warn that its form is undefined. Saving must then refuse, naming code 2, instead
    ''' of storing the '02' of the supplier read before.
    ''' </summary>
    <Fact>
    Public Sub UnProveedorSinFormaDePagoConocidaNoSeGuardaConLaDelAnterior()
        BaseConParametros()
        SQL("INSERT INTO tpv_proveedores (Codigo, Nif, Nombre, FormaPago) VALUES (1, 'B12345678', 'Alfa', '02'), (2, 'B12345678', 'Beta', '09')")
        EnPantalla(Of LorroRex.Proveedores)(Function(c) c.ProveedoresToolStripMenuItem,
            Sub(f)
                BuscarPorNombre(f, "Contenga", "a")
                ' Rows are picked by the last digit of their code text, not by position in the
                ' search results.
                Pulsar(f.ListView1, f.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text.EndsWith("1")))
                Pulsar(f.ListView1, f.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text.EndsWith("2")))
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Equal({"Forma de pago NO definida", "Falta seleccionar la forma de pago : 2"}, Mensajes.ToArray())
        Assert.Equal("09", Valor("SELECT FormaPago FROM tpv_proveedores WHERE Codigo=2"))
    End Sub

    ''' <summary>
    ''' The variable typed as '3,50' is stored as 3.50. The salesperson is saved under the current
    ''' store TIENDA1 with no message.
    ''' </summary>
    <Fact>
    Public Sub UnVendedorSeGuardaConSuVariable()
        BaseConParametros()
        EnPantalla(Of LorroRex.Vendedores)(Function(c) c.VendedoresToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_01.Text = "Marta"
                f.cVariable.Text = "3,50"
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Empty(Mensajes)
        Assert.Equal("Marta=TIENDA1=3.50", Valor("SELECT CONCAT(Descripcion, '=', Tienda, '=', Variable) FROM tpv_vendedores"))
    End Sub

    ''' <summary>
    ''' The second Guardar on '03' must update the same form: the list then shows three forms, and
    ''' the base holds one row for '03'. Rows are then picked by position: 1 (Transferencia) is
    ''' renamed and 0 (Contado) deleted. The 100 percent and 30 days land in Plazo1 and Dias1.
    ''' </summary>
    <Fact>
    Public Sub LasFormasDePagoSeAnadenCambianYBorran()
        BaseConParametros()
        EnPantalla(Of LorroRex.FormasPago)(Function(c) c.FormasDePagoToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_00.Text = "03"
                f.TextBoxExt_01.Text = "30"
                f.PercentTextBox_00.PercentValue = 100
                f.IntegerTextBox_00.IntegerValue = 30
                f.btnGuardar.PerformClick()
                f.TextBoxExt_01.Text = "30 días"
                f.btnGuardar.PerformClick()
                Assert.Equal({"Contado", "Transferencia", "30 días"}, f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                Pulsar(f.ListView1, f.ListView1.Items(1))
                f.TextBoxExt_01.Text = "Transferencia bancaria"
                f.btnGuardar.PerformClick()
                Pulsar(f.ListView1, f.ListView1.Items(0))
                Responder(DialogResult.Yes)
                f.btnEliminar.PerformClick()
            End Sub)
        Assert.Equal("02=Transferencia bancaria,03=30 días", Valor("SELECT GROUP_CONCAT(CONCAT(Clave, '=', Descripcion) ORDER BY Clave) FROM tpv_formaspago"))
        Assert.Equal("100.00=30", Valor("SELECT CONCAT(Plazo1, '=', Dias1) FROM tpv_formaspago WHERE Clave='03'"))
    End Sub

    ''' <summary>
    ''' Users 1 to 4 are saved with a cbTipo index equal to their number. Each then logs in through
    ''' Caratula, and four menu flags are joined as Boolean texts. For example,
    ''' '1:TrueTrueFalseTrue' means type 1 has tables, articles and statistics available but
    ''' suppliers disabled.
    ''' </summary>
    <Fact>
    Public Sub CadaPerfilDeUsuarioEntraConLosMenusDeSuPerfil()
        BaseConParametros()
        EnPantalla(Of LorroRex.Usuarios)(Function(c) c.UsuariosToolStripMenuItem,
            Sub(f)
                For tipo = 1 To 4
                    f.btnNueva.PerformClick()
                    f.TextBoxExt_00.Text = "Usuario" & tipo
                    f.TextBoxExt_01.Text = "clave" & tipo
                    f.cbTipo.SelectedIndex = tipo
                    f.btnGuardar.PerformClick()
                Next
            End Sub)
        Dim menus As New List(Of String)
        EnInterfaz(Sub()
                       For tipo = 1 To 4
                           Dim c = Caratula("Usuario" & tipo, "clave" & tipo)
                           menus.Add(LorroRex.TipoUsuario & ":" & c.m_Tablas.Available & c.ArtículosToolStripMenuItem.Available &
                                     c.ProveedoresToolStripMenuItem.Enabled & c.EstadísticasToolStripMenuItem.Available)
                       Next
                   End Sub)
        Assert.Equal({"1:TrueTrueFalseTrue", "2:FalseTrueTrueFalse", "3:TrueFalseTrueTrue", "4:FalseTrueTrueTrue"}, menus.ToArray())
    End Sub

    ''' <summary>
    ''' With no type chosen, Guardar must stop with one message and store no user named Eva.
    ''' </summary>
    <Fact>
    Public Sub UnUsuarioSinTipoNoSeGuarda()
        BaseConParametros()
        EnPantalla(Of LorroRex.Usuarios)(Function(c) c.UsuariosToolStripMenuItem,
            Sub(f)
                f.btnNueva.PerformClick()
                f.TextBoxExt_00.Text = "Eva"
                f.TextBoxExt_01.Text = "clave"
                f.btnGuardar.PerformClick()
            End Sub)
        Assert.Equal({"Seleccione un tipo de usuario"}, Mensajes.ToArray())
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_usuarios WHERE nombre='Eva'")))
    End Sub

    ''' <summary>
    ''' Saves parameters on screen, resets the globals they feed and reloads them with
    ''' Leer_Parametros_Iniciales. The assertions can only pass if the values are reread from the
    ''' base. '7,5' becomes the second VAT rate, while 21 and 4 come from BaseConParametros.
    ''' </summary>
    <Fact>
    Public Sub LosParametrosGuardadosLosLeeElArranque()
        BaseConParametros()
        EnPantalla(Of LorroRex.Parametros)(Function(c) c.ParámetrosToolStripMenuItem,
            Sub(f)
                f.PercentTextBox_01.Text = "7,5"
                f.PercentTextBox_05.Text = "5,2"
                f.TextBoxExt_01.Text = "Moda Infantil"
                f.TextBoxExt_19.Text = "OI24"
                f.CurrencyTextBox_00.Text = "0,05"
                f.ckRefEnVentas.Checked = True
                f.btnGuardar.PerformClick()
            End Sub)
        ' Without these resets, values left over from the save could satisfy the assertions with
        ' no reread at all.
        LorroRex.TxcIVA(2) = 0
        LorroRex.TemporadaActual = ""
        LorroRex.EurosPuntos = 0
        LorroRex.RefEnVentas = 0
        EnInterfaz(Sub() LorroRex.Leer_Parametros_Iniciales())
        Assert.Equal({21.0, 7.5, 4.0}, {LorroRex.TxcIVA(1), LorroRex.TxcIVA(2), LorroRex.TxcIVA(3)})
        Assert.Equal(5.2, LorroRex.TxcRe(1))
        Assert.Equal("OI24", LorroRex.TemporadaActual)
        Assert.Equal(0.05, LorroRex.EurosPuntos)
        Assert.Equal(1, LorroRex.RefEnVentas)
        Assert.Equal("Moda Infantil", Valor("SELECT Cabecera1 FROM tpv_tiendas WHERE nombre='TIENDA1'"))
        ' Un parámetro que no se puede leer se avisa, no se calla.
        Valor("UPDATE tpv_parametros SET TipoIva2=NULL")
        EnInterfaz(Sub() LorroRex.Leer_Parametros_Iniciales())
        Assert.StartsWith("Error de lectura parámetros de gestión ", Assert.Single(Mensajes))
    End Sub

    ''' <summary>
    ''' The Configuracion form opened by btnConfiguracion is driven by the Action given to
    ''' Responder. A Guardar with empty fields must warn, and a Guardar with all fields filled must
    ''' save. Exceptions are caught into fallo and the form is closed in Finally, so a failure
    ''' inside the handler shows up in the Null assertion.
    ''' </summary>
    <Fact>
    Public Sub LaConfiguracionDeSmsPideTodosLosDatosYLosGuarda()
        BaseConParametros()
        Dim fallo As Exception = Nothing
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       c.EnvíoDeSMSToolStripMenuItem.PerformClick()
                       Dim s = Application.OpenForms.OfType(Of LorroRex.sms)().Single()
                       Responder(CType(Sub(f)
                                           Try
                                               Dim cf = CType(f, LorroRex.Configuracion)
                                               cf.btnGuardar.PerformClick()
                                               cf.txtLogin.Text = "tienda"
                                               cf.txtPass.Text = "secreta"
                                               cf.txtCliente.Text = "123"
                                               cf.txtCuenta.Text = "456"
                                               cf.btnGuardar.PerformClick()
                                           Catch ex As Exception
                                               fallo = ex
                                           Finally
                                               f.Close()
                                           End Try
                                       End Sub, Action(Of Form)))
                       s.btnConfiguracion.PerformClick()
                   End Sub)
        Assert.Null(fallo)
        Assert.Equal({"Debe rellenar todos los datos", "Datos grabados correctamente"}, Mensajes.ToArray())
        Assert.Equal("tienda=secreta=123=456", Valor("SELECT CONCAT(LoginSMS, '=', PassSMS, '=', ClienteSMS, '=', CuentaSMS) FROM tpv_parametros"))
    End Sub

    ''' <summary>
    ''' The screen must show the current store TIENDA1 and till 1. Choosing TIENDA2 and confirming
    ''' Borrar must leave only TIENDA1.
    ''' </summary>
    <Fact>
    Public Sub GestionDeTiendasMuestraLaTiendaYBorraOtra()
        BaseConParametros()
        SQL("INSERT INTO tpv_tiendas (nombre) VALUES ('TIENDA2')")
        Dim tienda As String = Nothing, caja As String = Nothing
        EnPantalla(Of LorroRex.Gestion_Tiendas)(Function(c) c.GestiónDeTiendasToolStripMenuItem,
            Sub(f)
                tienda = f.txtTienda.Text
                caja = f.txtCaja.Text
                f.cbTiendas.SelectedItem = "TIENDA2"
                Responder(DialogResult.Yes)
                f.btnBorrar.PerformClick()
            End Sub)
        Assert.Equal("TIENDA1", tienda)
        Assert.Equal("1", caja)
        Assert.Equal("TIENDA1", Valor("SELECT GROUP_CONCAT(nombre) FROM tpv_tiendas"))
    End Sub

    ''' <summary>
    ''' Aceptar must hide the form, and the version label must start with 'Versión '.
    ''' </summary>
    <Fact>
    Public Sub AcercaDeSeAbreDesdeAyudaYSeCierra()
        BaseLimpia()
        Dim version As String = Nothing
        EnPantalla(Of LorroRex.AcercaDe)(Function(c) c.AcercaDeToolStripMenuItem,
            Sub(f)
                version = f.lblVersion.Text
                f.btnAceptar.PerformClick()
                Assert.False(f.Visible)
            End Sub)
        Assert.StartsWith("Versión ", version)
    End Sub

    ''' <summary>
    ''' Conexiones y Formulario_BDA sólo se abren tras una licencia aceptada y trabajan contra el
    ''' servidor de licencias, que aquí no existe: se crean directamente y se prueba lo que corre.
    ''' </summary>
    <Fact>
    Public Sub ConexionesYConfiguracionDeLaBdaAvisanYFallanSinServidorDeLicencias()
        ' Cargar("X") is expected to throw an OdbcException, which is kept in fallo so the test
        ' goes on. Conectar with nothing chosen warns, and with 'Cliente 2' chosen it sets
        ' ValorDevuelto to that name. On Formulario_BDA an empty IP warns, while full fields reach
        ' the server and yield its 'Access denied' text with the form still visible: three
        ' messages in all.
        BaseLimpia()
        LorroRex.IPServidor = "127.0.0.1"
        Dim elegida As String = Nothing, fallo As Exception = Nothing
        EnInterfaz(Sub()
                       Dim con As New LorroRex.Conexiones
                       Try
                           con.Cargar("X")
                       Catch ex As Exception
                           fallo = ex
                       End Try
                       con.Show()
                       con.btnConectar.PerformClick()
                       ' After the failed Cargar, this hand-added entry gives Conectar something
                       ' to select.
                       con.cbConexion.Items.Add("Cliente 2")
                       con.cbConexion.SelectedIndex = 0
                       con.btnConectar.PerformClick()
                       elegida = LorroRex.ValorDevuelto
                       Dim bda As New LorroRex.Formulario_BDA
                       bda.Show()
                       bda.txtIP.Text = ""
                       bda.btnGuardar.PerformClick()
                       bda.txtIP.Text = "127.0.0.1"
                       bda.txtBaseDeDatos.Text = "tienda"
                       bda.txtUsuario.Text = "usuario"
                       bda.btnGuardar.PerformClick()
                       Assert.True(bda.Visible)
                   End Sub)
        Assert.IsType(Of Odbc.OdbcException)(fallo)
        Assert.Equal("Cliente 2", elegida)
        Assert.Equal(3, Mensajes.Count)
        Assert.Equal({"Seleccione conexión", "Rellene todos los campos necesarios"}, Mensajes.Take(2).ToArray())
        Assert.Contains("Access denied", Mensajes(2))
    End Sub

End Class
