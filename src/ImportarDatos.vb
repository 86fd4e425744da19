' Windows Forms screen that moves data into the point-of-sale MySQL tables. It reads from three
' kinds of source: fixed-width supplier text files, Access databases read through Jet OLE DB, and,
' in the other direction, it starts the CrearCSV routines that write upload files from the local
' tables. vOrigen must be set before the form loads, because the Load handler uses it to choose
' which controls to show; each button then drives one pipeline. Access queries go through
' DATOS_TABLA_mdb, which needs CadenaConexion_mdb to be built first, and all writes share
' dbCommand. In each product import the product row is saved before its colour and size variants
' are added through Guardar_Combinacion, which needs the product's Id and the attribute rows to
' exist already.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Syncfusion.Windows.Forms.Grid
Imports MySql.Data.MySqlClient
''' <summary>
''' Every pipeline runs on the UI thread. The long loops call Application.DoEvents so that
''' lblProgreso repaints and a click on btnDetener can be handled between articles. The import
''' routines trap errors with On Error handlers that show the message and stop. Nothing is wrapped
''' in a transaction, so rows written before an error stay in the tables.
''' </summary>
Public Class ImportarDatos
    'El origen puede ser:
    ' CSV --> Genera los CSV para subir a Prestashop productos, categorías (los conceptos IVA se supone están añadidos) y combinaciones (atributos de producto)
    ' Mayoral --> Importación de albarán de Mayoral
    ' ClientesAccess --> Importación de clientes desde Access
    Friend vOrigen As String

    ''' <summary>
    ''' This is the Jet OLE DB connection string read by DATOS_TABLA_mdb. It stays empty until one
    ''' of the Access imports builds it from lblRutaTPVNet.Text, so DATOS_TABLA_mdb has nothing to
    ''' open before that. Each import rebuilds the string, so the most recent import decides which
    ''' file is read.
    ''' </summary>
    Private CadenaConexion_mdb As String


    ''' <summary>
    ''' Set by the stop button and read once per article in the full import. It is cleared when
    ''' acted on and when the full import starts.
    ''' </summary>
    Private FlagParar As Boolean

    ''' <summary>
    ''' Only records the chosen price file in lblRutaPrecios. btnAceptar_Click later passes that
    ''' label's text to Guardar_PVPMayoral as the file path, so cancelling the dialog keeps whatever
    ''' path was there before.
    ''' </summary>
    Private Sub btnPrecios_Click(sender As Object, e As EventArgs) Handles btnPrecios.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            lblRutaPrecios.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' The chosen path goes into lblRutaProductos, and btnAceptar_Click reads it as the article
    ''' file for Guardar_ArticulosMayoral.
    ''' </summary>
    Private Sub btnProductos_Click(sender As Object, e As EventArgs) Handles btnProductos.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            lblRutaProductos.Text = OpenFileDialog1.FileName
9999:
            ' The suggested name is the file name with its last four characters removed, so
            ' "A123.txt" gives "A123". InputBox returns an empty string both for an empty entry
            ' and for Cancel, so the jump back to label 9999 keeps asking until some name is
            ' typed.
            Dim vNumAlbaran As String = InputBox("Nombre del albarán: ", "Detalle", Strings.Left(OpenFileDialog1.SafeFileName, Len(OpenFileDialog1.SafeFileName) - 4))
            If vNumAlbaran = "" Then GoTo 9999
            lblAlbaran.Visible = True
            lblAlbaran.Text = vNumAlbaran
        End If
    End Sub

    ''' <summary>
    ''' Runs the supplier delivery-note import in three stages: prices, staging articles, then real
    ''' products. The price and article stages report success only through a fixed lblProgreso
    ''' message, and the checks below compare the label against those exact strings. If a message in
    ''' Guardar_PVPMayoral or Guardar_ArticulosMayoral is changed, it must be changed here too, or
    ''' the chain stops without any message.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnMayoral.Click
        If MessageBox.Show("¿Está seguro que desea importar un albarán de mayoral?", "Mayoral", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de importación ..."
        Application.DoEvents()
        '-->
        If MessageBox.Show("Desea realizar la preparación de los precios?", "Preparar precios", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            dbCommand.CommandText = "DELETE FROM tpv_mayoral_precios"
            dbCommand.ExecuteNonQuery()

            Call Guardar_PVPMayoral(lblRutaPrecios.Text)
            ' Any error in Guardar_PVPMayoral leaves a different text in the label, so the import
            ' stops here after that routine's own error box.
            If lblProgreso.Text <> "Precios preparados correctamente" Then Exit Sub
        End If
        '-->

        'Borramos la tabla de productos:
        dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
        ' The staging table is always emptied, because Guardar_ArticulosMayoral only inserts and
        ' ImportarMayoral reads every row the table holds. Leftover rows from an earlier file
        ' would otherwise become products again.
        dbCommand.ExecuteNonQuery()

        Call Guardar_ArticulosMayoral(lblRutaProductos.Text)
        If lblProgreso.Text <> "Artículos preparados correctamente" Then Exit Sub
        ' ImportarMayoral reads only the staging tables filled above. It shows its own errors and
        ' then returns normally, so the final message below is set in either case.
        Call ImportarMayoral()

        lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
        Application.DoEvents()

    End Sub

    Private Sub btnGenerarCSV_Click(sender As Object, e As EventArgs) Handles btnGenerarCSV.Click
        Call Generar_CSV()
    End Sub

    ''' <summary>
    ''' Friend, so other forms can start the export; Timer1_Tick and btnCSV_Click call it as well. A
    ''' cancelled or non-numeric line count ends the export before any file is deleted. Otherwise
    ''' the value goes to LineasCSV, the CrearCSV routines run in three steps, and the form closes
    ''' itself at the end.
    ''' </summary>
    Friend Sub Generar_CSV()
        If MessageBox.Show("¿Desea Generar los archivos CSV para subir a Prestashop?", "CSV", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim vCantidad As String = InputBox("Introduzca cantidad de líneas por archivo CSV [entre 250 y 1000 según velocidad de ordenador y conexión]:", "Cantidad de líneas", "500")
        If Not IsNumeric(vCantidad) Then Exit Sub

        LineasCSV = vCantidad


        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de importación ..."
        Application.DoEvents()
        Carpeta_Prestashop()
        ' Every .csv file at the top level of the export folder is deleted before anything is
        ' written, so the folder ends up holding only this run's files. Subfolders are not
        ' touched.
        For Each vFichero In My.Computer.FileSystem.GetFiles("C:\EvvoLin\LorroRex\Prestashop", FileIO.SearchOption.SearchTopLevelOnly, "*.csv")
            File.Delete(vFichero)
        Next
        lblProgreso.Text = "Exportando PRODUCTOS, (paso 1 de 3). Espere ..."
        Application.DoEvents()
        ' The radio buttons choose the scope. rdTodos passes category 0, rdCategoria passes the id
        ' that ID_CATEGORIA returns for the typed category name, and rdAlbaran uses the selected
        ' delivery note. If the selected radio has a blank combo, that step writes nothing.
        If rdTodos.Checked Then Call CrearCSVProductos(0, ckFotosPS.Checked)
        If rdCategoria.Checked And Trim(cbCategorias.Text) <> "" Then Call CrearCSVProductos(ID_CATEGORIA(cbCategorias.Text), ckFotosPS.Checked)
        If rdAlbaran.Checked And Trim(cbAlbaranes.Text) <> "" Then Call CrearCSVProductosDesdeAlbaran(ckFotosPS.Checked, True, cbAlbaranes.Text)

        lblProgreso.Text = "Exportando CATEGORÍAS, (paso 2 de 3). Espere ..."
        Application.DoEvents()
        ' Categories are exported only for the all-products and delivery-note scopes. A
        ' single-category export skips this step entirely.
        If rdTodos.Checked Then Call CrearCSVCategorias()
        If rdAlbaran.Checked And Trim(cbAlbaranes.Text) <> "" Then CrearCSVCategoriasDesdeAlbaran(cbAlbaranes.Text)

        lblProgreso.Text = "Exportando COMBINACIONES, (paso 3 de 3). Espere ..."
        Application.DoEvents()
        If rdTodos.Checked Then Call CrearCSVCombinaciones(0, ckFotosPS.Checked)
        If rdCategoria.Checked And Trim(cbCategorias.Text) <> "" Then Call CrearCSVCombinaciones(ID_CATEGORIA(cbCategorias.Text), ckFotosPS.Checked)
        If rdAlbaran.Checked And Trim(cbAlbaranes.Text) <> "" Then Call CrearCSVCombinacionesDesdeAlbaran(cbAlbaranes.Text, ckFotosPS.Checked)

        lblProgreso.Text = "OPERACIÓN CONCLUIDA ..."
        Application.DoEvents()

        ' The thread sleeps for three seconds so the final message can be read, then the form
        ' closes. The window does not respond during that pause.
        Threading.Thread.Sleep(3000)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A progress hook that code outside the form can call. Refresh repaints the label at once, and
    ''' DoEvents lets the rest of the window handle pending messages while the caller's loop carries
    ''' on.
    ''' </summary>
    Friend Sub Etiquetar_Operacion(vTexto As String)
        lblProgreso.Text = vTexto
        lblProgreso.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The path chosen here serves every Access import: the full import, ImportarClientesTPVNet and
    ''' ImportarClientes all build CadenaConexion_mdb from this label.
    ''' </summary>
    Private Sub btnTPVNet_Click(sender As Object, e As EventArgs) Handles btnTPVNet.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            lblRutaTPVNet.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' One button serves three imports, chosen by its caption. "Importar", which the Load handler
    ''' sets for ClientesAccess, runs ImportarClientes. "Importar clientes TPVNet" runs
    ''' ImportarClientesTPVNet. Any other caption falls through to the full import below.
    ''' </summary>
    Private Sub btnImportarTPVNet_Click(sender As Object, e As EventArgs) Handles btnImportarTPVNet.Click
        If btnImportarTPVNet.Text = "Importar" Then 'Importación de archivo de clientes desde .mdb
            Call ImportarClientes()
            Exit Sub
        End If

        If btnImportarTPVNet.Text = "Importar clientes TPVNet" Then
            Call ImportarClientesTPVNet()
            Exit Sub
        End If

        ' From here on, any runtime error jumps to label 9999, which shows the error and leaves.
        ' This includes a failed Access query: DATOS_TABLA_mdb then returns Nothing, and reading
        ' .Tables from it raises the error. Rows written before the error are not rolled back.
        On Error GoTo 9999

        Dim vTalla As String
        Dim vEan13 As String
        Dim vNombre As String
        Dim vCategoria As String
        Dim vProveedor As String
        Dim vStock As Double
        Dim vPrecio As Double
        Dim vCoste As Double
        Dim vVariosAtributos As String

        Dim Respuesta As MsgBoxResult
        Respuesta = MessageBox.Show("¿Está seguro que desea importar datos desde TPVNet?", "Importación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = Windows.Forms.DialogResult.No Then Exit Sub
        ' While no file has been picked, the label still holds its prompt text, and that text is
        ' how the code detects a missing database.
        If lblRutaTPVNet.Text = "Seleccione base de datos" Then
            MessageBox.Show("Seleccione la base de datos de TPVNet", "TPVNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lblProgreso.Visible = True
        FlagParar = False

        lblProgreso.Text = "Preparando operaciones de importación ..."
        Application.DoEvents()

        Respuesta = MessageBox.Show("¿Desea borrar los datos antes de importar?", "Limpiar datos", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Yes empties every destination table, so the whole import can be run again from scratch.
        ' With No, categories and attributes whose names already exist are skipped, and so are
        ' clients whose code already exists. Suppliers, gift cards, the Color and Talla groups and
        ' the counter-sale client are written again.
        If Respuesta = Windows.Forms.DialogResult.Yes Then
            dbCommand.CommandText = "DELETE FROM tpv_clientes"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_proveedores"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()

            dbCommand.CommandText = "DELETE FROM tpv_atributos"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_atributos_enlace"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_atributos_grupos"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_categorias"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_productos"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_productos_tienda"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If

        ' The connection string points Jet at the selected file. It must be set before the first
        ' DATOS_TABLA_mdb call below.
        CadenaConexion_mdb = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lblRutaTPVNet.Text & ";Persist Security Info=False;JET OLEDB:DATABASE PASSWORD=MDB_PASSWORD_PLACEHOLDER"

        Dim losDatos As DataSet
        Dim losDatos1 As DataSet
        Dim losDatos2 As DataSet
        Dim vIdArticulos As String
        Dim vEurosPuntos As Double

        Dim vClave As Integer
        Dim registrosTotal As Integer

        ' Client code 0 is saved as the counter-sale customer. This happens before the points-rate
        ' check below, so that client is written even when a zero rate stops the import.
        Dim eCliente As Object = New clsClientes(0, True)
        eCliente.Nif = " "
        eCliente.Nombre = "Venta mostrador"
        eCliente.Direccion = ""
        eCliente.Direccion2 = ""
        eCliente.CPostal = ""
        eCliente.Poblacion = ""
        eCliente.Provincia = ""
        eCliente.Mail = ""
        eCliente.Telefono1 = ""
        eCliente.Telefono2 = ""
        eCliente.FormaPago = "00"
        eCliente.TipoIva = 1
        eCliente.VtosAgosto = 0
        eCliente.Puntos = 0
        eCliente.GrabarNuevo()

        Dim eParam As New clsParametros
        ' EurosPuntos is multiplied by 100 here, and ACUMULADO is multiplied by 100 further down,
        ' so the two factors cancel. A zero rate is rejected here, before any client is read,
        ' because every card balance is divided by it.
        vEurosPuntos = eParam.EurosPuntos * 100
        If vEurosPuntos = 0 Then
            MessageBox.Show("El porcentaje para la conversión de puntos de las tarjetas de cliente es 0. Cámbielo desde parámetros", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        eParam = Nothing

        Dim vPuntos As Double
        Dim filaAct, myFila, filaArt, filaAux As DataRow
        '-->
        losDatos = DATOS_TABLA_mdb("SELECT * FROM CLIENTES WHERE CODIGO <> '000000' ORDER BY NOMBRE")
        ' The source query leaves out code '000000' and sorts by NOMBRE. Clients without a card
        ' therefore receive generated codes in order of first name.
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                losDatos2 = DATOS_TABLA_mdb("SELECT * FROM TARJETASCLI WHERE CLIENTE='" & Replace("" & filaAct("CODIGO"), "'", "''") & "'")
                If losDatos2.Tables(0).Rows.Count > 0 Then
                    ' A client with a loyalty card keeps the card number as its new code. If the
                    ' client has several cards, only the first row returned is used.
                    filaArt = losDatos2.Tables(0).Rows(0)
                    vClave = filaArt("TARJETA")
                    If filaArt("ACUMULADO") = 0 Then
                        vPuntos = 0
                    Else
                        ' Points are ACUMULADO divided by EurosPuntos and then rounded by CInt.
                        ' For example, 12.3 accumulated with EurosPuntos 0.2 gives 1230 / 20 =
                        ' 61.5. CInt rounds halves to the even integer, so this becomes 62.
                        vPuntos = filaArt("ACUMULADO") * 100 / vEurosPuntos
                    End If
                    vPuntos = CInt(vPuntos)
                Else
                    ' A client without a card gets MAX(Codigo)+1, read again for each client, or 1
                    ' when the table is empty. A card number equal to a code already given out
                    ' this way makes that later card client count as existing.
                    losDatos1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")
                    myFila = losDatos1.Tables(0).Rows(0)
                    If IsDBNull(myFila("MAXIMO")) Then vClave = 1 Else vClave = myFila("MAXIMO") + 1
                    losDatos1 = Nothing

                    vPuntos = 0
                End If
                eCliente = New clsClientes(vClave, False)
                ' When the code already exists, the source client is left out without any message.
                ' ImportarClientesTPVNet reports the same case in a message box instead.
                If eCliente.ClienteExistente Then
                Else
                    eCliente = New clsClientes(vClave, True)
                    ' A blank or null NIF is stored as a single space, the same value the
                    ' counter-sale client uses.
                    If Trim("" & filaAct("NIF")) = "" Then eCliente.Nif = " " Else eCliente.Nif = filaAct("NIF")
                    eCliente.Nombre = filaAct("NOMBRE") & " " & filaAct("APELLIDOS")
                    eCliente.Direccion = "" & filaAct("DIRECCION")
                    eCliente.Direccion2 = "" & filaAct("DIRECCION2")
                    eCliente.CPostal = "" & filaAct("CP")
                    eCliente.Poblacion = "" & filaAct("POBLACION")
                    eCliente.Provincia = "" & filaAct("PROVINCIA")
                    eCliente.Mail = "" & filaAct("EMAIL")
                    eCliente.Telefono1 = "" & filaAct("MOVIL")
                    eCliente.Telefono2 = "" & filaAct("TELEFONO")
                    eCliente.FormaPago = "00"
                    eCliente.TipoIva = 1
                    eCliente.VtosAgosto = 0
                    eCliente.Puntos = vPuntos

                    eCliente.GrabarNuevo()
                    lblProgreso.Text = "Importando clientes ... " & eCliente.Nombre
                    Application.DoEvents()
                End If
                eCliente = Nothing
                Application.DoEvents()
            Next
            ' The client counter in the parameters is set to one past the highest code, card codes
            ' included. This only happens when the source had at least one client.
            losDatos1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")
            myFila = losDatos1.Tables(0).Rows(0)
            If IsDBNull(myFila("MAXIMO")) Then vClave = 1 Else vClave = myFila("MAXIMO") + 1
            losDatos1 = Nothing

            Dim eParam1 As New clsParametros
            eParam1.NumeroCliente = vClave
            eParam1 = Nothing
        End If
        '<--
        'Tarjetas --> tpv_tarjetas_regalo
        losDatos = DATOS_TABLA_mdb("SELECT * FROM TARJETASREGALO ORDER BY TARJETA")
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                ' Each gift card is inserted with ACUMULADO as both valor and importe_inicial.
                ' Quotes in the card code are doubled for the SQL literal, and the date and amount
                ' are formatted by FechaMySQL and MySqlNumero.
                dbCommand.CommandText = "INSERT INTO tpv_tarjetas_regalo SET codigo='" & Replace("" & filaAct("TARJETA"), "'", "''") & "',fecha_creacion='" & FechaMySQL(filaAct("FECHACREACION")) & "',valor=" & MySqlNumero(filaAct("ACUMULADO")) & ",importe_inicial=" & MySqlNumero(filaAct("ACUMULADO"))
                dbCommand.ExecuteNonQuery()
                lblProgreso.Text = "Importando tarjeta regalo ... " & filaAct("TARJETA")
                Application.DoEvents()
            Next

        End If

        ' Supplier codes start one past the current maximum, or at 1 when the table is empty, and
        ' go up by one for each source row. Names are not checked, so running again without
        ' clearing inserts the same suppliers again under new codes.
        losDatos1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
        myFila = losDatos1.Tables(0).Rows(0)
        If IsDBNull(myFila("MAXIMO")) Then registrosTotal = 1 Else registrosTotal = myFila("MAXIMO") + 1
        losDatos1 = Nothing
        losDatos = DATOS_TABLA_mdb("SELECT * FROM PROVEEDORES ORDER BY EMPRESA")
        Dim eProv As Object
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                eProv = New clsProveedores(registrosTotal, True)
                ' A null CIF and a blank CIF both become a single space.
                If IsDBNull(filaAct("CIF")) Then
                    eProv.Nif = " "
                Else
                    If Trim("" & filaAct("CIF")) = "" Then eProv.Nif = " " Else eProv.Nif = filaAct("CIF")
                End If

                eProv.Nombre = filaAct("EMPRESA")
                eProv.Direccion = "" & filaAct("DIRECCION")
                eProv.CPostal = "" & filaAct("CP")
                eProv.Poblacion = "" & filaAct("CIUDAD")
                eProv.Provincia = "" & filaAct("PROVINCIA")
                eProv.Mail = "" & filaAct("EMAIL")
                eProv.Telefono1 = "" & filaAct("TELEFONO")
                eProv.FormaPago = "00"
                eProv.TipoIva = 1
                eProv.GrabarNuevo()
                lblProgreso.Text = "Importando proveedores ... " & eProv.Nombre
                Application.DoEvents()
                eProv = Nothing

                registrosTotal += 1
                Application.DoEvents()
            Next
            ' The parameter is set to the next unused code, and then Aumentar_NumeroProveedor is
            ' called. The client counter above is only assigned and gets no such call.
            Dim eParam2 As New clsParametros
            eParam2.NumeroProveedor = registrosTotal
            eParam2.Aumentar_NumeroProveedor()
            eParam2 = Nothing
        End If
        ' Categories come from the distinct FAMILIA codes in ARTICULOS. Each code is turned into
        ' its M_FAMILIAS description, and codes with no description all collapse into "General". A
        ' name already present in tpv_categorias jumps to label 1111, so each name is created
        ' once, with id MAX(id)+1.
        losDatos = DATOS_TABLA_mdb("SELECT DISTINCT(FAMILIA) FROM ARTICULOS ORDER BY FAMILIA")
        Dim eCategoria As clsCategorias
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                losDatos1 = DATOS_TABLA_mdb("SELECT DESCRIPCION FROM M_FAMILIAS WHERE CODIGO='" & Replace("" & filaAct("FAMILIA"), "'", "''") & "'")
                If losDatos1.Tables(0).Rows.Count > 0 Then
                    myFila = losDatos1.Tables(0).Rows(0)
                    vCategoria = myFila("DESCRIPCION")
                    losDatos2 = DATOS_TABLA("SELECT id FROM tpv_categorias WHERE nombre='" & Replace(vCategoria, "'", "''") & "'")
                    If losDatos2.Tables(0).Rows.Count <> 0 Then GoTo 1111
                Else
                    vCategoria = "General"
                    losDatos2 = DATOS_TABLA("SELECT id FROM tpv_categorias WHERE nombre='" & Replace(vCategoria, "'", "''") & "'")
                    If losDatos2.Tables(0).Rows.Count > 0 Then GoTo 1111
                End If
                losDatos2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                ' Reusing filaAct to read the MAX row does not disturb the loop. For Each keeps
                ' walking the row collection it started with, whatever the variable is later set
                ' to.
                filaAct = losDatos2.Tables(0).Rows(0)
                If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
                losDatos2 = Nothing
                eCategoria = New clsCategorias(vClave, vCategoria, 1, True)
                eCategoria.GrabarNuevo()
                eCategoria = Nothing
                lblProgreso.Text = "Importando categoría ... " & vCategoria
                Application.DoEvents()
1111:
            Next
        End If
        'FIN CATEGORIAS
        'GRUPOS DE ATRIBUTOS 
        losDatos2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
        filaAct = losDatos2.Tables(0).Rows(0)
        If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
        losDatos2 = Nothing
        ' A new Color group is created on every run, even when one already exists, with id
        ' MAX(id)+1. Its id is kept in vIdGrupoColor for the links below, while ImportarMayoral
        ' reuses an existing group found by name.
        Dim eGAtributos As New clsGAtributos(vClave, "Color", True)
        eGAtributos.GrabarNuevo()
        eGAtributos = Nothing
        Dim vIdGrupoColor As Integer = vClave
        '---> A continuación una importación importante que debemos conseguir datos
        losDatos = DATOS_TABLA_mdb("SELECT DISTINCT(COLOR) FROM ARTICULOS ORDER BY COLOR")
        Dim vColor As String
        Dim eAtributos As clsAtributo

        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                vColor = filaAct("COLOR")
                ' Blank colours are skipped, and so is any name already in tpv_atributos under any
                ' group. A new colour gets MAX(id)+1, or 0 when the table is empty; sizes below
                ' start at 1 instead. Each new colour is linked to the Color group through
                ' tpv_atributos_enlace.
                If Trim(vColor) = "" Then GoTo 2222
                lblProgreso.Text = "Importando color ... " & vColor
                Application.DoEvents()

                losDatos1 = DATOS_TABLA("SELECT id FROM tpv_atributos WHERE nombre='" & Replace(vColor, "'", "''") & "'")
                If losDatos1.Tables(0).Rows.Count > 0 Then GoTo 2222

                losDatos2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                filaAct = losDatos2.Tables(0).Rows(0)
                If IsDBNull(filaAct("MAXIMO")) Then vClave = 0 Else vClave = filaAct("MAXIMO") + 1
                losDatos2 = Nothing

                eAtributos = New clsAtributo(vClave, vColor, True)
                eAtributos.GrabarNuevo()
                eAtributos = Nothing
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & vClave & ",id_atributos_grupos=" & vIdGrupoColor
                dbCommand.ExecuteNonQuery()
2222:
            Next
        End If

        eAtributos = Nothing
        eGAtributos = Nothing

        losDatos2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
        filaAct = losDatos2.Tables(0).Rows(0)
        If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
        losDatos2 = Nothing
        ' The size group is created the same way. Because the name check on tpv_atributos ignores
        ' the group, a size written exactly like an existing colour gets no link row to the Talla
        ' group.
        eGAtributos = New clsGAtributos(vClave, "Talla", True)
        eGAtributos.GrabarNuevo()
        eGAtributos = Nothing
        Dim vIdGrupoTalla As Integer = vClave
        '---> A continuación una importación importante que debemos conseguir datos Tallas
        losDatos = DATOS_TABLA_mdb("SELECT DISTINCT(TALLA) FROM ARTICULOS ORDER BY TALLA")
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                vTalla = filaAct("TALLA")
                If Trim(vTalla) = "" Then GoTo 3333
                'Tallas no tienen descripción en el artículo
                lblProgreso.Text = "Importando talla ... " & vTalla
                Application.DoEvents()

                losDatos1 = DATOS_TABLA("SELECT id FROM tpv_atributos WHERE nombre='" & Replace(vTalla, "'", "''") & "'")
                If losDatos1.Tables(0).Rows.Count > 0 Then GoTo 3333

                losDatos2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                filaAct = losDatos2.Tables(0).Rows(0)
                If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
                losDatos2 = Nothing

                eAtributos = New clsAtributo(vClave, vTalla, True)
                eAtributos.GrabarNuevo()
                eAtributos = Nothing

                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & vClave & ",id_atributos_grupos=" & vIdGrupoTalla
                dbCommand.ExecuteNonQuery()
3333:
            Next
        End If

        'Continuamos con los artículos (productos)
        Dim nItems As Integer

        ' Articles are grouped first by source ID and then by description within each ID. Each
        ' group becomes one product, and its rows become colour and size variants. nItems counts
        ' down the IDs still to do and is shown in lblAlbaran before each one.
        losDatos = DATOS_TABLA_mdb("SELECT DISTINCT(ID) FROM ARTICULOS ORDER BY ID")
        If losDatos.Tables(0).Rows.Count > 0 Then
            nItems = losDatos.Tables(0).Rows.Count
            lblAlbaran.Visible = True
            'Guardaremos todos los artículos y sus variantes. Para ello debemos agrupar las variantes por la descripción
            For Each filaAct In losDatos.Tables(0).Rows
                lblAlbaran.Text = "Faltan: " & nItems
                nItems -= 1
                'Boton detener:
                If FlagParar Then
                    ' The stop request is only checked here, between IDs. It can only take effect
                    ' because the DoEvents calls let the button's click handler run. Everything
                    ' imported up to this point stays, and no completion message is shown.
                    FlagParar = False
                    Exit Sub
                End If

                losDatos1 = DATOS_TABLA_mdb("SELECT DISTINCT(DESCRIPCION) FROM ARTICULOS WHERE ID= '" & Replace("" & filaAct("ID"), "'", "''") & "' ORDER BY DESCRIPCION")
                If losDatos1.Tables(0).Rows.Count > 0 Then
                    For Each filaArt In losDatos1.Tables(0).Rows
                        ' A description containing a double or single quote takes the first path.
                        ' There, every ARTICULOS row with that description is read, whatever its
                        ' ID, and the first row supplies the product. Any other description reads
                        ' only the rows of this ID that have this description.
                        If InStr(filaArt("DESCRIPCION"), """") <> 0 Or InStr(filaArt("DESCRIPCION"), "'") <> 0 Then
                            'En estos casos no agrupamos las diversas combinaciones que hubiera.
                            'Guardamos el producto en tpv_productos como independiente y lo marcamos como "destacado".
                            vNombre = filaArt("DESCRIPCION")
                            losDatos2 = DATOS_TABLA_mdb("SELECT * FROM ARTICULOS WHERE DESCRIPCION= '" & Replace(vNombre, "'", "''") & "'")
                            If losDatos2.Tables(0).Rows.Count > 0 Then
                                myFila = losDatos2.Tables(0).Rows(0)
                                ' A blank FAMILIA maps straight to the id of "General". Otherwise
                                ' the family's description, or "General" when the code is unknown,
                                ' is passed to ID_CATEGORIA, so vCategoria ends up holding a
                                ' category id.
                                If Trim(myFila("FAMILIA")) = "" Then
                                    vCategoria = ID_CATEGORIA("General")
                                Else
                                    losDatos1 = DATOS_TABLA_mdb("SELECT DESCRIPCION FROM M_FAMILIAS WHERE CODIGO= '" & Replace("" & myFila("FAMILIA"), "'", "''") & "'")
                                    If losDatos1.Tables(0).Rows.Count > 0 Then
                                        filaAux = losDatos1.Tables(0).Rows(0)
                                        vCategoria = filaAux("DESCRIPCION")
                                    Else
                                        vCategoria = "General"
                                    End If
                                    losDatos1 = Nothing
                                    vCategoria = ID_CATEGORIA(vCategoria)
                                End If
                                ' The source supplier code is turned into the company name and
                                ' then into the local code by CODIGO_PROVEEDOR. An unknown source
                                ' code leaves "0".
                                losDatos1 = DATOS_TABLA_mdb("SELECT EMPRESA FROM PROVEEDORES WHERE CODIGO= '" & Replace("" & myFila("PROVEEDOR"), "'", "''") & "'")
                                If losDatos1.Tables(0).Rows.Count > 0 Then
                                    filaAux = losDatos1.Tables(0).Rows(0)
                                    vProveedor = filaAux("EMPRESA")
                                Else
                                    vProveedor = "0"
                                End If
                                If vProveedor <> "0" Then vProveedor = CODIGO_PROVEEDOR(vProveedor)

                                vNombre = "" & myFila("DESCRIPCION")
                                ' Both quote characters are replaced by an acute accent. In this
                                ' branch a double quote becomes one accent, while the other branch
                                ' writes two.
                                vNombre = Replace(vNombre, "'", "´")
                                vNombre = Replace(vNombre, """", "´")

                                vEan13 = myFila("CODBARRAS")
                                vPrecio = myFila("PVP") 'Precio de la aplicación. No usamos el de tpvlink
                                vIdArticulos = myFila("ID")
                                ' Stock is the shop stock plus the warehouse stock of the first
                                ' row only. Each variant below carries its own sum.
                                vStock = myFila("STOCKTIENDA") + myFila("STOCKALMACEN")
                                vCoste = myFila("PRECIOUNITARIO")

                                ' The product is keyed by the first row's barcode. The variants
                                ' are attached afterwards by loading the product again with the
                                ' same barcode to get its Id.
                                Dim ePrs = New clsProductos(vEan13, 0, True)

                                ePrs.EAN13 = vEan13
                                ePrs.Nombre = vNombre

                                ePrs.Precio = vPrecio
                                ePrs.Categoria = vCategoria
                                ePrs.Proveedor = vProveedor
                                ePrs.IVA = 1
                                ePrs.Cantidad = vStock
                                ePrs.Coste = vCoste
                                ePrs.Etiquetas = vNombre
                                ePrs.Descripcion = "" '--> Versión MySQL
                                ePrs.Referencia = vIdArticulos 'Reseteamos la referencia de la tienda a la de tpv

                                ePrs.GrabarNuevo()
                                ePrs = Nothing

                                For Each myFila In losDatos2.Tables(0).Rows
                                    vVariosAtributos = ""
                                    ' The variant label joins colour and size. Colour "Rojo" with
                                    ' size "4" gives "Color: Rojo | Talla: 4", and a colour on its
                                    ' own gives "Color: Rojo | " with the separator kept. Blank
                                    ' colours and the values "indeterminado", "No definido" and
                                    ' "General" are left out, and a row with neither part gets no
                                    ' variant.
                                    If Trim(myFila("COLOR")) <> "" And myFila("COLOR") <> "indeterminado" And myFila("COLOR") <> "No definido" And myFila("COLOR") <> "General" Then
                                        vVariosAtributos = "Color: " & myFila("COLOR") & " | "
                                    End If
                                    If Trim(myFila("TALLA")) <> "" Then
                                        vVariosAtributos = vVariosAtributos & "Talla: " & myFila("TALLA")
                                    End If
                                    If vVariosAtributos <> "" Then
                                        '1> Buscamos el producto
                                        '2> Guardamos sus atributos como variantes
                                        Dim mPrd As New clsProductos(vEan13, 0, False)
                                        ' ID_ATRIBUTO is still called with the raw colour, even
                                        ' when that colour was left out of the label. The group
                                        ' ids are looked up from the attribute ids, and
                                        ' Guardar_Combinacion writes both combination rows with
                                        ' whatever these lookups return.
                                        Guardar_Combinacion(vVariosAtributos, mPrd.Id, ID_ATRIBUTO(myFila("COLOR"), "Color"), ID_ATRIBUTO(myFila("TALLA"), "Talla"),
                                                            ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(myFila("COLOR"), "Color")), ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(myFila("TALLA"), "Talla")),
                                                            myFila("CODBARRAS"), myFila("STOCKTIENDA") + myFila("STOCKALMACEN"), myFila("PVP"))
                                        mPrd = Nothing
                                        lblProgreso.Text = "Preparando combinación ... " & vVariosAtributos
                                        Application.DoEvents()
                                    End If
                                Next
                            End If
                            losDatos2 = Nothing
                        Else
                            'Productos de familia de 1 unidad sin "y"
                            losDatos2 = DATOS_TABLA_mdb("SELECT * FROM ARTICULOS WHERE ID= '" & Replace("" & filaAct("ID"), "'", "''") & "' AND DESCRIPCION= '" & Replace("" & filaArt("DESCRIPCION"), "'", "''") & "'")

                            ' At least one row exists here, because this description was read from
                            ' this same ID just above.
                            myFila = losDatos2.Tables(0).Rows(0)
                            vEan13 = myFila("CODBARRAS")
                            vNombre = "" & myFila("DESCRIPCION")
                            vNombre = Replace(vNombre, "'", "´")
                            ' Here a double quote becomes two acute accents, unlike the first
                            ' branch, so the same source text can end up stored differently
                            ' depending on which branch handled it.
                            vNombre = Replace(vNombre, """", "´´")

                            vPrecio = myFila("PVP")
                            vIdArticulos = myFila("ID")
                            lblProgreso.Text = "Preparando producto ... " & vEan13 & " " & vNombre
                            Application.DoEvents()

                            ' The category and supplier are resolved exactly as in the
                            ' quoted-description branch: blank or unknown families go to
                            ' "General", and unknown suppliers become "0".
                            If Trim(myFila("FAMILIA")) = "" Then
                                vCategoria = ID_CATEGORIA("General")
                            Else
                                losDatos1 = DATOS_TABLA_mdb("SELECT DESCRIPCION FROM M_FAMILIAS WHERE CODIGO= '" & Replace("" & myFila("FAMILIA"), "'", "''") & "'")
                                If losDatos1.Tables(0).Rows.Count > 0 Then
                                    filaAux = losDatos1.Tables(0).Rows(0)
                                    vCategoria = filaAux("DESCRIPCION")
                                Else
                                    vCategoria = "General"
                                End If
                                losDatos1 = Nothing
                                vCategoria = ID_CATEGORIA(vCategoria)
                            End If


                            losDatos1 = DATOS_TABLA_mdb("SELECT EMPRESA FROM PROVEEDORES WHERE CODIGO= '" & Replace("" & myFila("PROVEEDOR"), "'", "''") & "'")

                            If losDatos1.Tables(0).Rows.Count > 0 Then
                                filaAux = losDatos1.Tables(0).Rows(0)
                                vProveedor = filaAux("EMPRESA")
                            Else
                                vProveedor = "0"
                            End If
                            If vProveedor <> "0" Then vProveedor = CODIGO_PROVEEDOR(vProveedor)
                            vStock = myFila("STOCKTIENDA") + myFila("STOCKALMACEN")
                            vCoste = myFila("PRECIOUNITARIO")

                            ' This product is keyed by the first row's barcode and carries the ID
                            ' as its reference, matching the other branch.
                            Dim ePrs = New clsProductos(vEan13, 0, True)

                            ePrs.EAN13 = vEan13
                            ePrs.Nombre = vNombre
                            ePrs.Precio = vPrecio
                            ePrs.Categoria = vCategoria
                            ePrs.Proveedor = vProveedor
                            ePrs.IVA = 1
                            ePrs.Cantidad = vStock
                            ePrs.Coste = vCoste
                            ePrs.Etiquetas = vNombre
                            ePrs.Descripcion = "" '--> Versión MySQL
                            ePrs.Referencia = vIdArticulos  'Reseteamos la referencia de la tienda a la de tpv

                            ePrs.GrabarNuevo()
                            ePrs = Nothing


                            For Each myFila In losDatos2.Tables(0).Rows
                                ' Each variant is read again by its barcode, and the first match
                                ' is used. If two articles share a barcode, the variant takes the
                                ' colour, size, stock and price of whichever row the query returns
                                ' first.
                                losDatos1 = DATOS_TABLA_mdb("SELECT * FROM ARTICULOS WHERE CODBARRAS='" & Replace("" & myFila("CODBARRAS"), "'", "''") & "'")

                                filaArt = losDatos1.Tables(0).Rows(0)

                                vVariosAtributos = ""
                                If Trim(filaArt("COLOR")) <> "" And filaArt("COLOR") <> "indeterminado" And filaArt("COLOR") <> "No definido" And filaArt("COLOR") <> "General" Then
                                    vVariosAtributos = "Color: " & filaArt("COLOR") & " | "
                                End If
                                If Trim(filaArt("TALLA")) <> "" Then
                                    vVariosAtributos = vVariosAtributos & "Talla: " & filaArt("TALLA")
                                End If
                                If vVariosAtributos <> "" Then
                                    '1> Buscamos el producto
                                    '2> Guardamos sus atributos como variantes
                                    Dim mPrd As New clsProductos(vEan13, 0, False)
                                    ' The stock sum is passed to an Integer parameter, so
                                    ' fractional stock is rounded on the way in.
                                    Guardar_Combinacion(vVariosAtributos, mPrd.Id, ID_ATRIBUTO(filaArt("COLOR"), "Color"), ID_ATRIBUTO(filaArt("TALLA"), "Talla"),
                                                        ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(filaArt("COLOR"), "Color")), ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(filaArt("TALLA"), "Talla")),
                                                        myFila("CODBARRAS"), filaArt("STOCKTIENDA") + filaArt("STOCKALMACEN"), filaArt("PVP"))
                                    mPrd = Nothing
                                    lblProgreso.Text = "Preparando combinación ... " & vVariosAtributos
                                    Application.DoEvents()

                                End If '--> Preparamos la variante del producto
                            Next

                        End If

                    Next
                End If
            Next

        End If

        ' This message is only reached when no error jumped to the handler and the stop button was
        ' not used.
        MessageBox.Show("Importación desde TPVNet realizada correctamente", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
9999:
        ' The handler reports the error text and number, then leaves. Whatever was written before
        ' the error remains in the tables.
        MsgBox(Err.Description & " " & Err.Number)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Imports only clients and their loyalty points. Unlike the full import, it always empties
    ''' tpv_clientes, but only after the points rate has been checked, so a zero rate leaves the
    ''' table untouched. It also shows a message for every client whose new code already exists.
    ''' </summary>
    Private Sub ImportarClientesTPVNet()
        On Error GoTo 9999

        If lblRutaTPVNet.Text = "Seleccione base de datos" Then
            MessageBox.Show("Seleccione la base de datos de TPVNet", "TPVNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de importación de clientes y tarjetas"
        Application.DoEvents()

        Dim eParam As New clsParametros
        Dim vEurosPuntos As Double
        vEurosPuntos = eParam.EurosPuntos * 100
        eParam = Nothing
        If vEurosPuntos = 0 Then
            MessageBox.Show("El porcentaje para la conversión de puntos de las tarjetas de cliente es 0. Cámbielo desde parámetros", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' This delete is not confirmed by a separate prompt. Answering Yes in
        ' btnImportarTPVNet_Click was enough to reach it.
        dbCommand.CommandText = "DELETE FROM tpv_clientes"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()

        CadenaConexion_mdb = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lblRutaTPVNet.Text & ";Persist Security Info=False;JET OLEDB:DATABASE PASSWORD=MDB_PASSWORD_PLACEHOLDER"

        ' The counter-sale client is recreated with code 0, because the table was just emptied.
        Dim eCliente As New clsClientes(0, True)
        eCliente.Nif = " "
        eCliente.Nombre = "Venta mostrador"
        eCliente.Direccion = ""
        eCliente.Direccion2 = ""
        eCliente.CPostal = ""
        eCliente.Poblacion = ""
        eCliente.Provincia = ""
        eCliente.Mail = ""
        eCliente.Telefono1 = ""
        eCliente.Telefono2 = ""
        eCliente.FormaPago = "00"
        eCliente.TipoIva = 1
        eCliente.VtosAgosto = 0
        eCliente.Puntos = 0
        eCliente.GrabarNuevo()
        Dim registrosTotal As Integer

        Dim losDatos, losDatos1, losDatos2 As DataSet

        '-->
        losDatos = DATOS_TABLA_mdb("SELECT * FROM CLIENTES WHERE CODIGO <> '000000' ORDER BY NOMBRE")

        If losDatos.Tables(0).Rows.Count > 0 Then
            Dim myFila As DataRow
            Dim vPuntos As Double
            For Each filaAct As DataRow In losDatos.Tables(0).Rows

                losDatos1 = DATOS_TABLA_mdb("SELECT * FROM TARJETASCLI WHERE CLIENTE='" & Replace("" & filaAct("CODIGO"), "'", "''") & "'")
                If losDatos1.Tables(0).Rows.Count > 0 Then
                    myFila = losDatos1.Tables(0).Rows(0)
                    registrosTotal = myFila("TARJETA")
                    ' EurosPuntos was multiplied by 100 above and ACUMULADO is multiplied by 100
                    ' here, so points come out as ACUMULADO / EurosPuntos. For example, 25
                    ' accumulated with EurosPuntos 0.5 gives 2500 / 50 = 50 points. A zero rate
                    ' is rejected before the clients are cleared.
                    vPuntos = (myFila("ACUMULADO") * 100) / vEurosPuntos
                    vPuntos = CInt(vPuntos)
                Else
                    ' A client without a card gets the next free code, or 1 on an empty table,
                    ' exactly as in the full import.
                    losDatos2 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")

                    Dim myFila2 = losDatos2.Tables(0).Rows(0)

                    If IsDBNull(myFila2("MAXIMO")) Then
                        registrosTotal = 1
                    Else
                        registrosTotal = myFila2("MAXIMO") + 1
                    End If
                    losDatos2 = Nothing

                    vPuntos = 0

                End If


                eCliente = New clsClientes(registrosTotal, False)

                ' A duplicate code shows one message box per client and does not stop the loop, so
                ' a source with many clashes asks for many clicks.
                If eCliente.ClienteExistente = True Then
                    MessageBox.Show("Cliente " & filaAct("CODIGO") & " - " & filaAct("NOMBRE") & " " & filaAct("APELLIDOS") & " con nuevo código " & registrosTotal & " existente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    eCliente = New clsClientes(registrosTotal, True)
                    If Trim("" & filaAct("NIF")) = "" Then eCliente.Nif = " " Else eCliente.Nif = filaAct("NIF")
                    eCliente.Nombre = filaAct("NOMBRE") & " " & filaAct("APELLIDOS")
                    eCliente.Direccion = "" & filaAct("DIRECCION")
                    eCliente.Direccion2 = "" & filaAct("DIRECCION2")
                    eCliente.CPostal = "" & filaAct("CP")
                    eCliente.Poblacion = "" & filaAct("POBLACION")
                    eCliente.Provincia = "" & filaAct("PROVINCIA")
                    eCliente.Mail = "" & filaAct("EMAIL")
                    eCliente.Telefono1 = "" & filaAct("MOVIL")
                    eCliente.Telefono2 = "" & filaAct("TELEFONO")
                    eCliente.FormaPago = "00"
                    eCliente.TipoIva = 1
                    eCliente.VtosAgosto = 0
                    eCliente.Puntos = vPuntos

                    eCliente.GrabarNuevo()
                    lblProgreso.Text = "Importando clientes ... " & eCliente.Nombre
                    Application.DoEvents()
                End If

                eCliente = Nothing

                Application.DoEvents()
            Next

            'Actualizamos el número de los clientes
            losDatos1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")
            myFila = losDatos1.Tables(0).Rows(0)

            If IsDBNull(myFila("MAXIMO")) Then
                registrosTotal = 1
            Else
                registrosTotal = myFila("MAXIMO") + 1
            End If
            losDatos1 = Nothing

            Dim eParam1 As New clsParametros
            eParam1.NumeroCliente = registrosTotal
            eParam1 = Nothing
        End If
        '<--

        MessageBox.Show("Importación de clientes y tarjetas realizada correctamente", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
9999:
        MsgBox(Err.Description & " " & Err.Number)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Stores one colour and size variant of product IdProd. If the product already has a variant
    ''' with the same description, the call ends, so running an import again adds no duplicate
    ''' variants. Otherwise a new combination number is taken and two rows sharing it go into
    ''' tpv_productos_combinacion, one for the colour and one for the size. A row in
    ''' tpv_productos_atributos then ties the number to the product with barcode, quantity and
    ''' price. vCantidad is an Integer, so a Double stock passed in is rounded, and halves go to the
    ''' even number.
    ''' </summary>
    Private Sub Guardar_Combinacion(ByVal vCadena As String, ByVal IdProd As Integer, ByVal IdAtrC As Integer, ByVal IdAtrT As Integer, ByVal IdGrupC As Integer, ByVal IdGrupT As Integer, ByVal vEan13 As String,
                                    ByVal vCantidad As Integer, ByVal vPrecio As Double)
        On Error GoTo 9999
        Dim losDatos As DataSet
        Dim Clave As Integer = 1
        Dim registro As DataRow
        losDatos = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto= " & IdProd & " AND descripcion= '" & Replace(vCadena, "'", "''") & "'")
        If losDatos.Tables(0).Rows.Count > 0 Then
            losDatos = Nothing
            Exit Sub
        End If
        losDatos = Nothing


        ' The first query only checks whether any combination exists, so the MAX read next is
        ' never NULL. An empty table keeps the starting value 1.
        losDatos = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_combinacion")
        If losDatos.Tables(0).Rows.Count > 0 Then
            losDatos = Nothing
            losDatos = DATOS_TABLA("SELECT MAX(id_combinacion) AS MAXIMO FROM tpv_productos_combinacion")
            If losDatos.Tables(0).Rows.Count > 0 Then
                registro = losDatos.Tables(0).Rows(0)
                Clave = registro("MAXIMO") + 1
            End If
            losDatos = Nothing
        End If
        losDatos = Nothing

        ' Both rows are written even when the colour was left out of the description. The
        ' attribute and group ids are whatever the caller looked up.
        dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & Clave & ",id_atributo=" & IdAtrC & ",id_gatributo=" & IdGrupC
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & Clave & ",id_atributo=" & IdAtrT & ",id_gatributo=" & IdGrupT
        dbCommand.ExecuteNonQuery()

        ' Quotes are doubled in the description and the barcode. The price is turned into text and
        ' then formatted by MySqlNumero for the SQL statement.
        dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET id_producto=" & IdProd & ",id_combinacion=" & Clave & ",descripcion='" & Replace(vCadena, "'", "''") & "',ean13='" & Replace(vEan13, "'", "''") & "',cantidad=" & vCantidad & ",precio=" & MySqlNumero("" & vPrecio)
        dbCommand.ExecuteNonQuery()

        Exit Sub
9999:
        ' The error is shown with a critical icon and this variant is abandoned. Rows already
        ' inserted for it remain, and the caller goes on to the next row.
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.Critical)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Runs one query against the Access file named in CadenaConexion_mdb and returns the filled
    ''' DataSet, with the results in Tables(0). A new connection is opened for every call and closed
    ''' in Finally. On any error it shows the message and returns Nothing; callers read .Tables
    ''' straight away, so inside their On Error routines such a failure ends in their handler.
    ''' </summary>
    Function DATOS_TABLA_mdb(ByVal strConsulta As String) As DataSet
        Dim losDatos As New System.Data.DataSet
        Dim ConexionMDB As New System.Data.OleDb.OleDbConnection
        ConexionMDB.ConnectionString = CadenaConexion_mdb
        Try
            ConexionMDB.Open()
            Dim myDataAdapter As New OleDbDataAdapter(strConsulta, ConexionMDB)
            myDataAdapter.Fill(losDatos)
            Return losDatos
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If ConexionMDB.State = ConnectionState.Open Then
                ConexionMDB.Close()

            End If
        End Try
    End Function

    ''' <summary>
    ''' Sets up the form according to vOrigen. "CSV" moves PanelCSV into place and fills the
    ''' category and delivery-note combos. "Mayoral" shows the two file pickers and the run button.
    ''' "ClientesAccess" hides the logo and renames btnImportarTPVNet to "Importar", which makes
    ''' that button run ImportarClientes. Any other value keeps the designer layout, and the
    ''' button's caption then decides what it runs.
    ''' </summary>
    Private Sub ImportarDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case vOrigen
            Case "CSV"
                PanelCSV.Location = New Point(153, 140)
                lblProgreso.Text = "Creación de ficheros CSV para Prestashop"
                lblProgreso.Visible = True
                CARGAR_CB_FAMILIAS(cbCategorias)
                CARGAR_CB_ALBARANES(cbAlbaranes)
                PanelCSV.Visible = True
                Application.DoEvents()
            Case "Mayoral"
                lblProgreso.Text = "Importación de albarán de Mayoral"
                lblProgreso.Visible = True
                Application.DoEvents()
                btnPrecios.Visible = True
                btnProductos.Visible = True
                lblRutaPrecios.Visible = True
                lblRutaProductos.Visible = True
                btnMayoral.Visible = True
            Case "ClientesAccess"
                logoTPVNet.Visible = False
                lblProgreso.Text = "Importación de clientes desde Access"
                lblProgreso.Visible = True
                btnImportarTPVNet.Text = "Importar"
                Application.DoEvents()
        End Select
    End Sub

    ''' <summary>
    ''' The timer is disabled before the export starts. Otherwise it could tick again while the
    ''' DoEvents calls inside Generar_CSV are handling messages, and the export would start a second
    ''' time.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Call Generar_CSV()
    End Sub

    ''' <summary>
    ''' Loads the supplier price file into tpv_mayoral_precios, one row for each non-blank line. The
    ''' first five characters are the article code and the last seven are the price in cents, so a
    ''' line ending in "0001999" stores 19.99. Success is signalled only by the final label text,
    ''' which btnAceptar_Click checks.
    ''' </summary>
    Private Sub Guardar_PVPMayoral(ByVal rutaFile As String)
        'Se usará para crear los PVPs de mayoral
        On Error GoTo 9999
        Dim vCodigoArticulo As String
        Dim vPrecio As Double

        Dim vNombreArchivo As String
        vNombreArchivo = Mid(rutaFile, InStrRev(rutaFile, "\") + 1, InStrRev(rutaFile, ".") - InStrRev(rutaFile, "\") - 1)

        'Inserción de conceptos:
        Dim vLineaArchivo As String

        For Each vLineaArchivo In File.ReadLines(rutaFile)
            'Cada línea será un artículo.
            If Trim(vLineaArchivo) = "" Then Continue For
            vCodigoArticulo = Strings.Left(vLineaArchivo, 5)
            ' Dividing by 100 turns cents into units, and Format rounds the result to two decimals
            ' before it is assigned back to the Double.
            vPrecio = Format(Integer.Parse(Strings.Right(vLineaArchivo, 7)) / 100, "#0.#0")

            lblProgreso.Text = "Preparando los precios ... producto " & vCodigoArticulo & " con un precio de " & Format(vPrecio, Formato2mil)
            Application.DoEvents()

            ' Duplicate article codes are inserted as separate rows. The lookup in
            ' Guardar_ArticulosMayoral then uses whichever of them the query returns first.
            sqlCadena = "INSERT INTO tpv_mayoral_precios SET CodArt ='" & Replace(vCodigoArticulo, "'", "''") & "',PVP =" & MySqlNumero(vPrecio)
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

        Next
        lblProgreso.Text = "Precios preparados correctamente"
        Application.DoEvents()
        Exit Sub
9999:
        ' Blank lines are skipped. A line whose last seven characters do not parse as an integer
        ' is reported as an error. Rows inserted before that line stay in the table.
        MsgBox(Err.Description & " " & Err.Number)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Parses the supplier article file into tpv_mayoral_productos, one fixed-width line per
    ''' barcode variant, and creates each line's category if needed. The columns used are: 1-5
    ''' article code, 9-11 size, 12 family digit, 15-24 colour, 25-53 description, 54-58 cost in
    ''' cents, 59-71 barcode, and 74-78 quantity on lines long enough to reach column 74. The price
    ''' is read from tpv_mayoral_precios, so that table must already hold the prices.
    ''' </summary>
    Public Sub Guardar_ArticulosMayoral(ByVal rutaFile As String)
        'Se usará para crear los Artículos de mayoral y sus combinaciones
        On Error GoTo 9999
        Dim vCodigoArticulo As String
        Dim vCodigoEan13 As String
        Dim vDescripcion As String
        Dim vFamilia As String
        Dim vCosteTexto As String
        Dim vCoste As Double
        Dim vColor As String
        Dim vNombreCategoria As String
        Dim eCat As clsCategorias
        Dim vTalla As String
        Dim vCantidad As Double
        Dim vPrecio As Double
        Dim vProveedor As String

        Dim vNombreArchivo As String
        Dim vOrdenCategoria As Integer = 1
        vNombreArchivo = Mid(rutaFile, InStrRev(rutaFile, "\") + 1, InStrRev(rutaFile, ".") - InStrRev(rutaFile, "\") - 1)

        'Inserción de conceptos:
        Dim vLineaArchivo As String
        Dim vCod_Familia As String
        Dim myFila As DataRow

        For Each vLineaArchivo In File.ReadLines(rutaFile)
            'Cada línea será un artículo.
            If Trim(vLineaArchivo) = "" Then Continue For
            vCodigoArticulo = Mid(vLineaArchivo, 1, 5)
            vDescripcion = Trim(Mid(vLineaArchivo, 6, 3))
            vTalla = Trim(Mid(vLineaArchivo, 9, 3))

            vCod_Familia = Trim(Mid(vLineaArchivo, 12, 1))

            ' Digits 1 to 8 map to fixed category names, each inserted with the digit as its id,
            ' so digit 3 gives id 3. Any other value, blank included, maps to "General" with id 0.
            ' The existence check looks only at the name.
            Select Case vCod_Familia
                Case "1" 'Canastilla niño
                    vNombreCategoria = "Canastilla niño"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=1,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing
                Case "2" 'Canastilla niña
                    vNombreCategoria = "Canastilla niña"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=2,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case "3" 'Baby niño
                    vNombreCategoria = "Baby niño"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=3,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing
                Case "4" 'Baby niña
                    vNombreCategoria = "Baby niña"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=4,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case "5" 'Mini niño
                    vNombreCategoria = "Mini niño"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=5,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case "6" 'Mini niña
                    vNombreCategoria = "Mini niña"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=6,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case "7" 'nk
                    vNombreCategoria = "nk"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=7,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case "8" 'Miss
                    vNombreCategoria = "Miss"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=8,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing

                Case Else
                    vNombreCategoria = "General"
                    eCat = New clsCategorias(0, vNombreCategoria, 0, False)
                    If eCat.CategoriaExistente = False Then
                        sqlCadena = "INSERT INTO tpv_categorias SET id=0,nombre='" & vNombreCategoria & "'"
                        dbCommand.CommandText = sqlCadena
                        dbCommand.ExecuteNonQuery()
                    End If
                    eCat = Nothing
            End Select
            ' Colour, description, cost and barcode are read from fixed positions and trimmed. A
            ' shifted column spoils every field after it on that line.
            vColor = Trim(Mid(vLineaArchivo, 15, 10))
            vFamilia = Trim(Mid(vLineaArchivo, 25, 29))
            vCosteTexto = Trim(Mid(vLineaArchivo, 54, 5))
            ' The cost is five digits of cents. For example, "01250" gives 12.50. Blanks in this
            ' field do not parse and stop the file at that line.
            vCoste = Format(Integer.Parse(vCosteTexto) / 100, "#0.#0")
            vCodigoEan13 = Trim(Mid(vLineaArchivo, 59, 13))
            vProveedor = Trim(Mid(vLineaArchivo, 72, 2))

            lblProgreso.Text = "Preparando producto ... " & vCodigoArticulo & " " & vFamilia
            Application.DoEvents()
            ' Lines shorter than 74 characters get quantity 0. Lines of 74 to 78 characters read
            ' only the digits present, so a 76-character line reads columns 74 to 76.
            If Len(vLineaArchivo) < 74 Then
                vCantidad = 0
            Else
                vCantidad = Double.Parse(Trim(Mid(vLineaArchivo, 74, 5)))
            End If

            ' The price is looked up by article code, and codes with no price row get 0.
            losDatos = DATOS_TABLA("SELECT PVP FROM tpv_mayoral_precios WHERE Codart = '" & Replace(vCodigoArticulo, "'", "''") & "'")
            If losDatos.Tables(0).Rows.Count > 0 Then
                myFila = losDatos.Tables(0).Rows(0)
                vPrecio = myFila("PVP")
            Else
                vPrecio = 0
            End If
            losDatos = Nothing


            ' familia stores the code that CODIGO_CATEGORIA returns for the category name chosen
            ' above. descripcion receives the 29-character text from columns 25 to 53.
            sqlCadena = "INSERT INTO tpv_mayoral_productos SET codart ='" & Replace(vCodigoArticulo, "'", "''") & "',ean13 ='" & Replace(vCodigoEan13, "'", "''") & "',descripcion='" & Replace(vFamilia, "'", "''") & "',pvp=" & MySqlNumero(vPrecio) &
                ",familia=" & CODIGO_CATEGORIA(vNombreCategoria) & ",cantidad=" & vCantidad & ",coste=" & MySqlNumero(vCoste) & ",color='" & Replace(vColor, "'", "''") & "',talla='" & Replace(vTalla, "'", "''") & "'"
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Next
        lblProgreso.Text = "Artículos preparados correctamente"
        Application.DoEvents()
        Exit Sub
9999:
        ' Blank lines are skipped. A line whose cost or quantity field fails to parse is
        ' reported as an error. Every line before it is already in tpv_mayoral_productos.
        MsgBox(Err.Description & " " & Err.Number)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Turns the staging rows into real products. It first makes sure the Color and Talla groups
    ''' exist, reusing them by name, then adds each new colour and size from tpv_mayoral_productos
    ''' as an attribute linked to its group. Each distinct codart then becomes one product built
    ''' from its first staging row, and every staging row with that code becomes a variant through
    ''' Guardar_Combinacion.
    ''' </summary>
    Private Sub ImportarMayoral()
        On Error GoTo 9999

        lblProgreso.Visible = True

        lblProgreso.Text = "Preparando operaciones de importación ..."
        Application.DoEvents()

        Dim vClave As Integer
        Dim losDatos, losDatos1, losDatos2 As DataSet

        Dim myFila, filaAct As DataRow
        Dim eGAtributos As clsGAtributos
        Dim eAtributos As clsAtributo
        Dim vIdGrupoColor, vIdGrupoTalla As Integer

        'GRUPOS DE ATRIBUTOS
        '-->
        losDatos1 = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Color'")
        ' The group is created only when no group named Color exists. Otherwise the first matching
        ' id is reused, so running this again does not add more groups.
        If losDatos1.Tables(0).Rows.Count = 0 Then
            losDatos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            filaAct = losDatos.Tables(0).Rows(0)
            If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
            losDatos = Nothing

            eGAtributos = New clsGAtributos(vClave, "Color", True)
            eGAtributos.GrabarNuevo()
            eGAtributos = Nothing
            vIdGrupoColor = vClave
        Else
            filaAct = losDatos1.Tables(0).Rows(0)
            vIdGrupoColor = filaAct("id")
        End If
        '<--

        '-->
        losDatos = DATOS_TABLA("SELECT DISTINCT(color) FROM tpv_mayoral_productos ORDER BY color")
        Dim vColor As String
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                vColor = filaAct("color")
                If Trim(vColor) = "" Then GoTo 999
                lblProgreso.Text = "Importando color ... " & vColor
                Application.DoEvents()

                ' Colours already in tpv_atributos under any group are skipped. New ones get
                ' MAX(id)+1, or 1 on an empty table, and are linked to the Color group.
                losDatos2 = DATOS_TABLA("SELECT id FROM tpv_atributos WHERE nombre='" & Replace(vColor, "'", "''") & "'")
                If losDatos2.Tables(0).Rows.Count > 0 Then GoTo 999

                losDatos1 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                myFila = losDatos1.Tables(0).Rows(0)
                If IsDBNull(myFila("MAXIMO")) Then vClave = 1 Else vClave = myFila("MAXIMO") + 1
                losDatos1 = Nothing


                eAtributos = New clsAtributo(vClave, vColor, True)
                eAtributos.GrabarNuevo()
                eAtributos = Nothing
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & vClave & ",id_atributos_grupos=" & vIdGrupoColor
                dbCommand.ExecuteNonQuery()
999:
            Next
        End If
        eAtributos = Nothing
        eGAtributos = Nothing

        ' Sizes follow the same pattern. The Talla group is reused by name or created with the
        ' next id.
        losDatos1 = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Talla'")
        If losDatos1.Tables(0).Rows.Count = 0 Then
            losDatos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            filaAct = losDatos.Tables(0).Rows(0)
            If IsDBNull(filaAct("MAXIMO")) Then vClave = 1 Else vClave = filaAct("MAXIMO") + 1
            losDatos = Nothing
            eGAtributos = New clsGAtributos(vClave, "Talla", True)
            eGAtributos.GrabarNuevo()
            eGAtributos = Nothing
            vIdGrupoTalla = vClave
        Else
            filaAct = losDatos1.Tables(0).Rows(0)
            vIdGrupoTalla = filaAct("id")
        End If

        losDatos = DATOS_TABLA("SELECT DISTINCT(talla) FROM tpv_mayoral_productos ORDER BY talla")
        Dim vTalla As String
        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows
                vTalla = filaAct("talla")
                If Trim(vTalla) = "" Then GoTo 3333
                lblProgreso.Text = "Importando talla ... " & vTalla
                Application.DoEvents()

                losDatos2 = DATOS_TABLA("SELECT id FROM tpv_atributos WHERE nombre='" & Replace(vTalla, "'", "''") & "'")
                If losDatos2.Tables(0).Rows.Count > 0 Then GoTo 3333

                losDatos1 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                myFila = losDatos1.Tables(0).Rows(0)
                If IsDBNull(myFila("MAXIMO")) Then vClave = 1 Else vClave = myFila("MAXIMO") + 1
                losDatos1 = Nothing


                eAtributos = New clsAtributo(vClave, vTalla, True)
                eAtributos.GrabarNuevo()
                eAtributos = Nothing
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & vClave & ",id_atributos_grupos=" & vIdGrupoTalla
                dbCommand.ExecuteNonQuery()
3333:
            Next
        End If
        '<--

        'Continuamos con los artículos (productos)
        '-->
        losDatos = DATOS_TABLA("SELECT DISTINCT(codart) FROM tpv_mayoral_productos ORDER BY codart")
        Dim vDescripcionCorta As String
        Dim vEan13 As String
        Dim vCategoria As String
        Dim vProveedor As String
        Dim vStock As Double
        Dim vPrecio As Double
        Dim vCoste As Double
        Dim vVariosAtributos As String
        Dim vCodigoArticulo As String
        Dim losDatosMayoralPrd As DataSet
        If losDatos.Tables(0).Rows.Count > 0 Then
            ' filaAct is reassigned inside this loop, and losDatos is replaced inside the inner
            ' loop. For Each keeps walking the row collection it started with, so every distinct
            ' code is still visited.
            For Each filaAct In losDatos.Tables(0).Rows

                losDatosMayoralPrd = DATOS_TABLA("SELECT * FROM tpv_mayoral_productos WHERE codart= '" & Replace("" & filaAct("codart"), "'", "''") & "'")
                ' The first row for the code supplies the barcode, name, price, category, stock
                ' and cost. The product's stock is that single row's quantity, not the sum of its
                ' variants.
                myFila = losDatosMayoralPrd.Tables(0).Rows(0)

                'Guardamos el producto en tpv_productos y sus combinaciones en tpv_productos_atributos
                vEan13 = myFila("ean13")
                vDescripcionCorta = myFila("descripcion")
                vPrecio = myFila("pvp")
                vCodigoArticulo = filaAct("codart")
                lblProgreso.Text = "Preparando producto ... " & vEan13 & " " & vDescripcionCorta
                Application.DoEvents()

                vCategoria = myFila("familia")

                ' The supplier code is looked up again for every article, by the fixed name in the
                ' query. When no such supplier exists, the product gets "0".
                losDatos1 = DATOS_TABLA("SELECT Codigo FROM tpv_proveedores WHERE Nombre= 'Mayoral'")
                If losDatos1.Tables(0).Rows.Count > 0 Then
                    filaAct = losDatos1.Tables(0).Rows(0)
                    vProveedor = filaAct("Codigo")
                Else
                    vProveedor = "0"
                End If

                vStock = myFila("cantidad")
                vCoste = myFila("coste")

                ' Unlike the other product imports, no tags or description are set here. The
                ' article code becomes the reference.
                Dim ePrs = New clsProductos(vEan13, 0, True)
                ePrs.EAN13 = vEan13
                ePrs.Nombre = vDescripcionCorta
                ePrs.Precio = vPrecio
                ePrs.Categoria = vCategoria
                ePrs.Proveedor = vProveedor
                ePrs.IVA = 1
                ePrs.Cantidad = vStock
                ePrs.Coste = vCoste
                ePrs.Referencia = vCodigoArticulo
                ePrs.GrabarNuevo()
                ePrs = Nothing

                For Each myFila In losDatosMayoralPrd.Tables(0).Rows
                    ' Each staging row is read again by its barcode, and the first match supplies
                    ' the colour, size, quantity and price of the variant.
                    losDatos = DATOS_TABLA("SELECT * FROM tpv_mayoral_productos WHERE ean13='" & Replace("" & myFila("ean13"), "'", "''") & "'")
                    filaAct = losDatos.Tables(0).Rows(0)

                    vVariosAtributos = ""
                    ' The label rules match the full import: blank colours and the three
                    ' placeholder values are left out, and a colour without a size keeps the
                    ' trailing " | ".
                    If Trim(filaAct("color")) <> "" And filaAct("color") <> "indeterminado" And filaAct("color") <> "No definido" And filaAct("color") <> "General" Then
                        vVariosAtributos = "Color: " & filaAct("color") & " | "
                    End If
                    If Trim(filaAct("talla")) <> "" Then
                        vVariosAtributos = vVariosAtributos & "Talla: " & filaAct("talla")
                    End If
                    If vVariosAtributos <> "" Then
                        '1> Buscamos el producto
                        '2> Guardamos sus atributos como variantes

                        Dim ePrs2 As New clsProductos(vEan13, 0, False)
                        ' The variant gets its own staging quantity and price, and the barcode
                        ' from the row being enumerated.
                        Guardar_Combinacion(vVariosAtributos, ePrs2.Id, ID_ATRIBUTO(filaAct("color"), "Color"), ID_ATRIBUTO(filaAct("talla"), "Talla"),
                                            ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(filaAct("color"), "Color")), ID_GATRIBUTO_DE_ATRIBUTO(ID_ATRIBUTO(filaAct("talla"), "Talla")),
                                            myFila("ean13"), filaAct("cantidad"), filaAct("pvp")
                                            )
                        ePrs2 = Nothing
                        lblProgreso.Text = "Preparando combinación ... " & vVariosAtributos
                        Application.DoEvents()
                    End If
                Next
            Next
        End If
        '<--
        lblProgreso.Text = "Importación realizada correctamente"
        Application.DoEvents()
        Exit Sub
9999:
        ' The error is shown and the routine returns normally, so the caller goes on with its
        ' remaining statements.
        MsgBox(Err.Description & " " & Err.Number)

    End Sub
    ''' <summary>
    ''' Imports clients from an Access contact table into tpv_clientes with consecutive codes,
    ''' assigned in IdCLIENTES order. The source IdCLIENTES is stored in the NIF field, and no
    ''' points, second address or second phone are read. Afterwards the counter in the parameters is
    ''' set to the next code and Aumentar_NumeroCliente is called.
    ''' </summary>
    Private Sub ImportarClientes()

        'Este procedimiento se hizo para importar clientes a partir de un archivo de clientes

        On Error GoTo 9999

        If MessageBox.Show("¿Está seguro que desea importar datos de clientes?", "Importación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If lblRutaTPVNet.Text = "Seleccione base de datos" Then
            MessageBox.Show("Seleccione la base de datos de clientes", "Clientes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lblProgreso.Visible = True

        lblProgreso.Text = "Preparando operaciones de importación ..."
        Application.DoEvents()

        If MessageBox.Show("¿Desea borrar los datos de clientes antes de importar?", "Limpiar datos", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            dbCommand.CommandText = "DELETE FROM tpv_clientes"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If

        ' The connection string is built from the selected file, as in the other imports. It must
        ' be set before DATOS_TABLA_mdb is called below.
        CadenaConexion_mdb = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lblRutaTPVNet.Text & ";Persist Security Info=False;JET OLEDB:DATABASE PASSWORD="

        Dim losDatos, losDatos1 As DataSet
        Dim filaAct, myFila As DataRow
        Dim vClave As Integer
        Dim eCliente

        '-->
        losDatos1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")
        myFila = losDatos1.Tables(0).Rows(0)
        ' With an empty table the codes start at 0, while the other client imports start at 1. No
        ' counter-sale client is created here, so the first imported client can take code 0.
        If IsDBNull(myFila("MAXIMO")) Then vClave = 0 Else vClave = myFila("MAXIMO") + 1
        losDatos1 = Nothing

        losDatos = DATOS_TABLA_mdb("SELECT * FROM CLIENTES ORDER BY IdCLIENTES")

        If losDatos.Tables(0).Rows.Count > 0 Then
            For Each filaAct In losDatos.Tables(0).Rows

                eCliente = New clsClientes(vClave, True)
                eCliente.Nif = filaAct("IdCLIENTES")
                eCliente.Nombre = filaAct("NombreContacto") & " " & filaAct("ApellidosContacto")
                eCliente.Direccion = "" & filaAct("DirecciónFacturación")
                eCliente.Direccion2 = ""
                eCliente.CPostal = "" & filaAct("CódPostal")
                eCliente.Poblacion = "" & filaAct("Ciudad")
                ' Provincia receives the "País o región" column, and Telefono1 receives the single
                ' phone number the source has.
                eCliente.Provincia = "" & filaAct("País o región")
                eCliente.Mail = "" & filaAct("DirCorreoElectrónico")
                eCliente.Telefono1 = "" & filaAct("NúmTeléfono")
                eCliente.FormaPago = "00"
                eCliente.TipoIva = 1
                eCliente.VtosAgosto = 0

                eCliente.GrabarNuevo()
                lblProgreso.Text = "Importando clientes ... " & eCliente.Nombre
                Application.DoEvents()

                eCliente = Nothing
                ' Codes go up by one for each source row, with no existence check, so running
                ' again without clearing relies on the starting MAX to avoid clashes.
                vClave = vClave + 1
                Application.DoEvents()
            Next

            'Actualizamos el número de los clientes
            Dim eParam As New clsParametros
            eParam.NumeroCliente = vClave
            eParam.Aumentar_NumeroCliente()
            eParam = Nothing

        End If
        '<--
        MessageBox.Show("Importación desde clientes realizada correctamente", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
9999:
        MsgBox(Err.Description & " " & Err.Number)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Choosing a category also selects the category scope, so Generar_CSV exports only that
    ''' category without a separate click on the radio.
    ''' </summary>
    Private Sub cbCategorias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCategorias.SelectedIndexChanged
        rdCategoria.Checked = True
    End Sub

    ''' <summary>
    ''' Entry point of the CSV panel. The optional photo check shows the Sincronizar form modally,
    ''' with its CONTROL property set before showing. rdPersonalizada hands over to CSVPersonalizado
    ''' and closes this form once that dialog returns, and every other scope goes to Generar_CSV.
    ''' </summary>
    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        If MessageBox.Show("¿Desea comprobar que existan las fotos generales de producto antes de generar los CSV (RECOMENDADO)?", "Comprobación",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Dim eSinc As New Sincronizar()
            eSinc.CONTROL = 23
            eSinc.Label1.Text = "Espere un momento. Comprobando fotos ..."
            eSinc.Top = 0
            eSinc.ShowDialog()
        End If

        If rdPersonalizada.Checked Then
            Dim eCSVEsp As New CSVPersonalizado
            eCSVEsp.ShowDialog()
            Me.Close()
        Else
            Call Generar_CSV()
        End If
    End Sub

    Private Sub cbAlbaranes_Click(sender As Object, e As EventArgs) Handles cbAlbaranes.Click

    End Sub

    ''' <summary>
    ''' Choosing a delivery note selects the delivery-note scope, just as the category combo does
    ''' for its own radio.
    ''' </summary>
    Private Sub cbAlbaranes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAlbaranes.SelectedIndexChanged
        rdAlbaran.Checked = True
    End Sub

    Private Sub btnDetener_Click(sender As Object, e As EventArgs) Handles btnDetener.Click
        ' The full import is the only routine that reads this flag. Clicking during the other
        ' imports or the CSV export has no effect until a later full import clears the flag at its
        ' start.
        FlagParar = True
    End Sub
End Class
