' Routes the main window's menu choices to the screens they open, and handles closing that window.
' Each menu handler passes a fixed name to Show_Formulario. Its Select Case builds the matching
' screen into a class-level field only while that field is Nothing, sets Top and opens the screen,
' either modal or not. Many entries use the Sincronizar screen type, each in its own field, and
' are told apart by the CONTROL number and Label1 text set just before opening. Every close
' request passes through a Yes/No confirmation, and the FormClosed handler closes dbConnection and
' clears losDATOS.
Imports MySql.Data.MySqlClient

Partial Public Class frmCaratula
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Declaraciones controles"
#End Region

    ''' <summary>
    ''' Opens the screen named by NomForm. Each screen is created when its field is empty and kept
    ''' there while it is open. Closing it empties the field and disposes it (CerrandoForms), so the
    ''' next open creates a fresh one.
    ''' ShowDialog blocks here until the screen closes. The entries that call Show return at once
    ''' and leave the menu usable.
    ''' </summary>
    Private Sub Show_Formulario(ByVal NomForm As String)

        ' A name that matches no Case label falls out of the Select without opening anything, so
        ' each menu handler's string has to equal its Case label character for character.
        Select Case NomForm

            Case "AcercaDe"
                ' A screen's constructor runs only when its field is Nothing. Settings written
                ' after this If (Top here, CONTROL and Label1 in the Sincronizar entries) are
                ' written again on every open.
                If f0 Is Nothing Then
                    f0 = New AcercaDe
                End If
                ' AcercaDe, Clientes, Proveedores, FormasDePago, Parametros and Familias set Top
                ' to 25. Every later entry that sets Top uses 0.
                f0.Top = 25
                f0.ShowDialog()
            Case "Clientes"
                If f1 Is Nothing Then
                    f1 = New Clientes
                End If
                f1.Top = 25
                f1.ShowDialog()
            Case "Proveedores"
                If f2 Is Nothing Then
                    f2 = New Proveedores
                End If
                f2.Top = 25
                f2.ShowDialog()
            Case "FormasDePago"
                If f3 Is Nothing Then
                    f3 = New FormasPago
                End If
                f3.Top = 25
                f3.ShowDialog()
            Case "Parametros"
                If f4 Is Nothing Then
                    f4 = New Parametros
                End If
                f4.Top = 25
                f4.ShowDialog()
            Case "Familias"
                If f6 Is Nothing Then
                    f6 = New Familias
                End If
                f6.Top = 25
                f6.ShowDialog()
            Case "Ventas"
                If f7 Is Nothing Then
                    f7 = New Ventas
                End If
                f7.Top = 0
                f7.ShowDialog()
            Case "Vendedores"
                If f8 Is Nothing Then
                    f8 = New Vendedores
                End If
                f8.Top = 0
                f8.ShowDialog()
            Case "Atributos"
                If f16 Is Nothing Then
                    f16 = New Atributos
                End If
                f16.Top = 0
                f16.ShowDialog()
            Case "Registrar"
                If f17 Is Nothing Then
                    f17 = New frmRegistrar
                End If
                f17.Top = 0
                f17.ShowDialog()
            Case "Articulos"
                If f18 Is Nothing Then
                    f18 = New Productos
                End If
                f18.Top = 0
                f18.ShowDialog()
            Case "Usuarios"
                If f20 Is Nothing Then
                    f20 = New Usuarios
                End If
                f20.Top = 0
                f20.ShowDialog()
            Case "EntradaStock"
                If f36 Is Nothing Then
                    f36 = New EntradaAlbaranes()
                End If
                f36.Top = 0
                ' While this screen is still open its field is not Nothing, so choosing the entry
                ' again calls Show on the same instance instead of building a second one.
                f36.Show()
            Case "Estadisticas"
                If f22 Is Nothing Then
                    f22 = New frmEstadisticas
                End If
                f22.Top = 0
                f22.ShowDialog()
            Case "Etiquetas"
                If f23 Is Nothing Then
                    f23 = New frmEtiquetas
                End If
                f23.Top = 0
                f23.ShowDialog()
            Case "Sincronizar"
                ' f24 is the first of many Sincronizar fields. Each entry keeps its own instance,
                ' so the CONTROL and Label1 values written in one entry do not reach another,
                ' except where two entries share a field.
                If f24 Is Nothing Then
                    f24 = New Sincronizar
                End If
                ' CONTROL picks the job that a Sincronizar screen runs. It is assigned on every
                ' open, before ShowDialog. This entry, like "SincronizarAct", leaves Label1 with
                ' the text it already has.
                f24.CONTROL = 1
                f24.Top = 0
                f24.ShowDialog()
            Case "TraspasoStock"
                If f25 Is Nothing Then
                    f25 = New Traspaso_Stock
                End If
                f25.Top = 0
                f25.ShowDialog()
            Case "CrearTablasPrestashop"
                If f26 Is Nothing Then
                    ' Label1 tells the user which job is running. It is set on every open.
                    f26 = New Sincronizar
                End If
                f26.CONTROL = 2
                f26.Label1.Text = "Preparando la base de datos de Prestashop"
                f26.Top = 0
                f26.ShowDialog()
            Case "Inventario"
                If f27 Is Nothing Then
                    f27 = New Inventario
                End If
                f27.Top = 0
                f27.ShowDialog()
            Case "ImportacionDatos"
                If f28 Is Nothing Then
                    f28 = New ImportarDatos
                End If
                f28.Top = 0
                f28.ShowDialog()
            ' Unlike the other entries, this one keeps no screen in a field. Both screens are
            ' local, created on each call and disposed once their dialogs return, and the entry
            ' ends by asking to close the main window.
            Case "ExportarCSV"
                'Preguntar si desea generar los CSV comprobando si existen las fotos del producto
                'para no subir vacías a los marketplaces a los que se les va a enviar.
                If MessageBox.Show("¿Desea comprobar que existan las fotos generales de producto antes de generar los CSV (RECOMENDADO)?", "Comprobación", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    'Comprobar fotos de los productos (que existan físicamente).
                    Dim frm As New Sincronizar
                    ' CONTROL 23 and this caption are the same ones the CrearFotosPadres entry
                    ' gives f65, so both entries run the job that number selects.
                    frm.CONTROL = 23
                    frm.Label1.Text = "Espere un momento. Comprobando fotos ..."
                    frm.Top = 0
                    frm.ShowDialog()
                    frm.Dispose()
                End If
                ' The CSV screen opens after either answer. With Yes it opens only once the
                ' photo-check dialog has closed and been disposed.
                Dim frmCSV As New CSVPersonalizado
                frmCSV.ShowDialog()
                frmCSV.Dispose()
                ' Me.Close raises Caratula_FormClosing, so once the CSV screen is closed the user
                ' is asked whether to leave the application. Answering No keeps it running.
                Me.Close()

            Case "Pedidos"
                If f30 Is Nothing Then
                    f30 = New Pedidos()
                End If
                f30.Top = 0
                ' Pedidos starts afresh on each open, like the other screens.
                f30.ShowDialog()
            Case "ComprobarTablas"
                If f31 Is Nothing Then
                    f31 = New Sincronizar()
                End If
                f31.CONTROL = 3
                f31.Label1.Text = "Comprobando tablas de la base de datos"
                f31.Top = 0
                f31.ShowDialog()
            Case "ImportacionMayoral"
                If f32 Is Nothing Then
                    f32 = New ImportarDatos()
                End If
                ' f28, f32, f35 and f39 are four separate ImportarDatos instances. Hiding
                ' PanelTPVNet and setting vOrigen to "Mayoral" here affect only f32, and both are
                ' applied again each time this entry opens.
                f32.PanelTPVNet.Visible = False
                f32.vOrigen = "Mayoral"
                f32.Top = 0
                f32.ShowDialog()
            Case "GestionTiendas"
                If f33 Is Nothing Then
                    f33 = New Gestion_Tiendas
                End If
                f33.Top = 0
                f33.ShowDialog()
            Case "SeleccionPrestashop"
                If f34 Is Nothing Then
                    f34 = New ProductosPrestashop
                End If
                f34.Top = 0
                f34.ShowDialog()
            Case "ImportacionClientesAccess"
                If f35 Is Nothing Then
                    f35 = New ImportarDatos
                End If
                ' f35 sets only vOrigen. Unlike f32, it leaves PanelTPVNet in whatever state the
                ' instance already has.
                f35.vOrigen = "ClientesAccess"
                f35.Top = 0
                f35.ShowDialog()
            Case "SincronizarAct"
                If f37 Is Nothing Then
                    f37 = New Sincronizar()
                End If
                f37.CONTROL = 4
                f37.Top = 0
                f37.ShowDialog()
            Case "SincronizarNombreFotos"
                If f38 Is Nothing Then
                    f38 = New Sincronizar()
                End If
                f38.CONTROL = 5
                f38.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f38.Top = 0
                f38.ShowDialog()
            Case "ImportacionClientesTPVNet"
                If f39 Is Nothing Then
                    f39 = New ImportarDatos
                End If
                ' Only the button caption changes for f39. vOrigen is not assigned on this
                ' instance here.
                f39.btnImportarTPVNet.Text = "Importar clientes TPVNet"

                f39.Top = 0
                f39.ShowDialog()
            Case "InventarioPorSeleccion"
                If f40 Is Nothing Then
                    f40 = New Inventario_Sel
                End If
                f40.Top = 0
                f40.Show() '30/08/2023 así entra en Windows 11 por completo (sin Show sale fuera).
            Case "SincronizarNombreFotosMayoral"
                ' This entry writes into f38, the same field SincronizarNombreFotos uses. CONTROL
                ' and Label1 are reassigned before each ShowDialog, so the shared instance runs
                ' job 6 when opened from here and job 5 when opened from the other entry.
                If f38 Is Nothing Then
                    f38 = New Sincronizar()
                End If
                f38.CONTROL = 6
                f38.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f38.Top = 0
                f38.ShowDialog()
            Case "ProductosCategorias"
                If f41 Is Nothing Then
                    f41 = New ProductosCategorias()
                End If
                f41.Top = 0
                ' Eight entries open with Show instead of ShowDialog: EntradaStock,
                ' InventarioPorSeleccion, ProductosCategorias, ProductosDesuso, Descuentos,
                ' AtributosDesuso, SMS and CambioMarcas. All the other entries block
                ' Show_Formulario until their screen closes.
                f41.Show()
            Case "ProductosDesuso"
                If f42 Is Nothing Then
                    f42 = New ProductosDesuso()
                End If
                f42.Top = 0
                f42.Show()
            Case "SincronizarNombreFotosRef"
                If f43 Is Nothing Then
                    f43 = New Sincronizar()
                End If
                ' Sincronizar job numbers in this method run from 1 to 40, one per entry, except
                ' 23, which both ExportarCSV and CrearFotosPadres use.
                f43.CONTROL = 7
                ' Every photo-renaming entry shows this same caption, so the screen looks alike
                ' for all of them. The job itself comes only from CONTROL.
                f43.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f43.Top = 0
                f43.ShowDialog()
            Case "RegularizacionStock"
                If f44 Is Nothing Then
                    f44 = New Sincronizar()
                End If
                f44.CONTROL = 8
                f44.Label1.Text = "Regularización de stock con Prestashop ..."
                f44.Top = 0
                f44.ShowDialog()
            Case "SincronizarNombreFotosPepeJeans"
                If f45 Is Nothing Then
                    f45 = New Sincronizar()
                End If
                f45.CONTROL = 9
                f45.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f45.Top = 0
                f45.ShowDialog()
            Case "Descuentos"
                If f46 Is Nothing Then
                    f46 = New Descuentos()
                End If
                f46.Top = 0
                f46.Show()
            Case "AtributosDesuso"
                If f47 Is Nothing Then
                    f47 = New AtributosDesuso()
                End If
                f47.Top = 0
                f47.Show()
            Case "SincronizarNombreFotosTuttoPiccolo"
                If f48 Is Nothing Then
                    f48 = New Sincronizar()
                End If
                f48.CONTROL = 10
                f48.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f48.Top = 0
                f48.ShowDialog()
            Case "SincronizarNombreFotosTucTuc"
                If f49 Is Nothing Then
                    f49 = New Sincronizar()
                End If
                f49.CONTROL = 11
                f49.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f49.Top = 0
                f49.ShowDialog()
            Case "ReconstruccionAtributos"
                ' The confirmation comes before the field check. Answering No leaves
                ' Show_Formulario at once, so f50 is neither created nor shown and CONTROL 12 is
                ' never set.
                If MessageBox.Show("¿Desea reconstruir todo el índice de atributos?" & vbNewLine &
                                   "Esta operación es irreversible. ¿Está seguro?", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                If f50 Is Nothing Then
                    f50 = New Sincronizar()
                End If
                f50.CONTROL = 12
                f50.Label1.Text = "Reconstrucción de atributos de productos ..."
                f50.Top = 0
                f50.ShowDialog()
            Case "SincronizarNombreFotosTommyHilfiger"
                If f51 Is Nothing Then
                    f51 = New Sincronizar()
                End If
                f51.CONTROL = 13
                f51.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f51.Top = 0
                f51.ShowDialog()
            Case "SincronizarNombreFotosTiffosi"
                If f52 Is Nothing Then
                    f52 = New Sincronizar()
                End If
                f52.CONTROL = 14
                f52.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f52.Top = 0
                f52.ShowDialog()
            Case "Taras"
                If f53 Is Nothing Then
                    f53 = New Taras()
                End If
                f53.Top = 0
                f53.ShowDialog()
            Case "ListadoPorProveedores"
                If f54 Is Nothing Then
                    f54 = New ProductosProveedores()
                End If
                f54.Top = 0
                f54.ShowDialog()
            Case "Precios099"
                If f55 Is Nothing Then
                    f55 = New Sincronizar()
                End If
                f55.CONTROL = 15
                f55.Label1.Text = "Espere un momento. Preparando el cambio de precios ..."
                f55.Top = 0
                f55.ShowDialog()
            Case "MovimientosEfectivo"
                If f56 Is Nothing Then
                    f56 = New MovimientosEfectivo()
                End If
                f56.Top = 0
                f56.ShowDialog()
            Case "CopiaLocal"
                If f57 Is Nothing Then
                    f57 = New Sincronizar()
                End If
                f57.CONTROL = 16
                f57.Label1.Text = "Espere un momento. Realizando una copia local ..."
                f57.Top = 0
                f57.ShowDialog()
            Case "SMS"
                If f58 Is Nothing Then
                    f58 = New sms
                End If
                f58.Top = 0
                f58.Show()
            Case "BorrarFotosInexistentes"
                If f59 Is Nothing Then
                    f59 = New Sincronizar()
                End If
                f59.CONTROL = 17
                f59.Label1.Text = "Espere un momento. Buscando productos de las fotos ..."
                f59.Top = 0
                f59.ShowDialog()
            Case "BorrarFotosInexistentesTienda"
                If f60 Is Nothing Then
                    f60 = New Sincronizar()
                End If
                ' BorrarFotosInexistentes and BorrarFotosInexistentesTienda show the same caption.
                ' Only CONTROL 17 or 18 and their separate fields, f59 and f60, set them apart.
                f60.CONTROL = 18
                f60.Label1.Text = "Espere un momento. Buscando productos de las fotos ..."
                f60.Top = 0
                f60.ShowDialog()
            Case "BorrarEspaciosRef"
                If f61 Is Nothing Then
                    f61 = New Sincronizar()
                End If
                f61.CONTROL = 19
                f61.Label1.Text = "Espere un momento. Comprobando referencias ..."
                f61.Top = 0
                f61.ShowDialog()

            Case "BorrarIDNoUsados"
                If f62 Is Nothing Then
                    f62 = New Sincronizar()
                End If
                f62.CONTROL = 20
                f62.Label1.Text = "Espere un momento. Comprobando productos ..."
                f62.Top = 0
                f62.ShowDialog()

            Case "SincronizarMETAS"
                If f63 Is Nothing Then
                    f63 = New Sincronizar()
                End If
                f63.CONTROL = 21
                f63.Label1.Text = "Espere un momento. Sincronizando METAS ..."
                f63.Top = 0
                f63.ShowDialog()

            Case "DescargarFotos"
                If f64 Is Nothing Then
                    f64 = New Sincronizar()
                End If
                f64.CONTROL = 22
                f64.Label1.Text = "Espere un momento. Descargando fotos ..."
                f64.Top = 0
                f64.ShowDialog()

            Case "CrearFotosPadres"
                If f65 Is Nothing Then
                    f65 = New Sincronizar()
                End If
                f65.CONTROL = 23
                f65.Label1.Text = "Espere un momento. Comprobando fotos ..."
                f65.Top = 0
                f65.ShowDialog()

            Case "ActualizarCategoriasPS"
                If f66 Is Nothing Then
                    f66 = New Sincronizar()
                End If
                f66.CONTROL = 24
                f66.Label1.Text = "Espere un momento. Comprobando categorías ..."
                f66.Top = 0
                f66.ShowDialog()

            Case "ActualizarDtosPS"
                If f67 Is Nothing Then
                    f67 = New Sincronizar()
                End If
                f67.CONTROL = 25
                f67.Label1.Text = "Espere un momento. Comprobando descuentos ..."
                f67.Top = 0
                f67.ShowDialog()

            Case "ActualizarMetas"
                If f68 Is Nothing Then
                    f68 = New Sincronizar()
                End If
                f68.CONTROL = 26
                f68.Label1.Text = "Espere un momento. Actualizando metas ..."
                f68.Top = 0
                f68.ShowDialog()

            Case "RepararCombinaciones"
                If f69 Is Nothing Then
                    f69 = New Sincronizar()
                End If
                f69.CONTROL = 27
                f69.Label1.Text = "Espere un momento. Preparando reparación ..."
                f69.Top = 0
                f69.ShowDialog()

            Case "LimpiarCache"
                If f70 Is Nothing Then
                    f70 = New Sincronizar()
                End If
                f70.CONTROL = 28
                ' This caption is identical to the one RepararCombinaciones shows. CONTROL 28
                ' rather than 27 is what separates the two jobs.
                f70.Label1.Text = "Espere un momento. Preparando reparación ..."
                f70.Top = 0
                f70.ShowDialog()

            Case "BorrarStock0"
                If f71 Is Nothing Then
                    f71 = New Sincronizar()
                End If
                f71.CONTROL = 29
                f71.Label1.Text = "Espere un momento. Preparando borrado ..."
                f71.Top = 0
                f71.ShowDialog()

            Case "SincronizarNombreFotosIpanema"
                If f72 Is Nothing Then
                    f72 = New Sincronizar()
                End If
                f72.CONTROL = 30
                f72.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f72.Top = 0
                f72.ShowDialog()

            Case "ImportacionClientesExcel"
                If f73 Is Nothing Then
                    f73 = New Sincronizar()
                End If
                f73.CONTROL = 31
                f73.Label1.Text = "Espere un momento. Importando clientes ..."
                f73.Top = 0
                f73.ShowDialog()

            Case "ImportacionProveedoresExcel"
                If f74 Is Nothing Then
                    f74 = New Sincronizar()
                End If
                f74.CONTROL = 32
                f74.Label1.Text = "Espere un momento. Importando proveedores ..."
                f74.Top = 0
                f74.ShowDialog()

            Case "SincronizarNombreFotosReferenciaColor"
                If f75 Is Nothing Then
                    f75 = New Sincronizar()
                End If
                f75.CONTROL = 33
                f75.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f75.Top = 0
                f75.ShowDialog()

            Case "Precios000"
                If f76 Is Nothing Then
                    f76 = New Sincronizar()
                End If
                f76.CONTROL = 34
                ' Precios000 shows the same caption as Precios099. It differs only by CONTROL 34
                ' instead of 15 and by its own field, f76.
                f76.Label1.Text = "Espere un momento. Preparando el cambio de precios ..."
                f76.Top = 0
                f76.ShowDialog()

            Case "BorrarAtributosHuerfanos"
                If f77 Is Nothing Then
                    f77 = New Sincronizar()
                End If
                f77.CONTROL = 35
                f77.Label1.Text = "Espere un momento. Preparando operación ..."
                f77.Top = 0
                f77.ShowDialog()

            Case "SincronizarNombreFotosAbelyLula"
                If f78 Is Nothing Then
                    f78 = New Sincronizar()
                End If
                f78.CONTROL = 36
                f78.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f78.Top = 0
                f78.ShowDialog()

            Case "PrevisionMensual"
                ' The PrevisionMensual entry is backed by the PrevisionEconomica screen type.
                If f79 Is Nothing Then
                    f79 = New PrevisionEconomica()
                End If
                f79.Top = 0
                f79.ShowDialog()

            Case "SincronizarNombreFotosChicco"
                If f80 Is Nothing Then
                    f80 = New Sincronizar()
                End If
                f80.CONTROL = 37
                f80.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f80.Top = 0
                f80.ShowDialog()

            Case "EntradasSalidas"
                If f81 Is Nothing Then
                    f81 = New RegistroIO
                End If
                f81.Top = 0
                f81.ShowDialog()

            Case "SincronizarNombreFotosSINFILTRO"
                If f82 Is Nothing Then
                    f82 = New Sincronizar()
                End If
                f82.CONTROL = 38
                f82.Label1.Text = "Espere un momento. Renombrando fotos y ubicando ruta ..."
                f82.Top = 0
                f82.ShowDialog()

            Case "Marcas"
                If f83 Is Nothing Then
                    f83 = New Marcas()
                End If
                f83.Top = 0
                f83.ShowDialog()

            Case "CambioMarcas"
                If f84 Is Nothing Then
                    f84 = New ProductosMarcas()
                End If
                f84.Top = 0
                f84.Show()

            Case "DescargarFotografias"
                If f85 Is Nothing Then
                    f85 = New Sincronizar()
                End If
                f85.CONTROL = 39
                f85.Label1.Text = "Espere un momento. Descargando fotografías ..."
                f85.Top = 0
                f85.ShowDialog()

            Case "VariasFotosPS"
                If f86 Is Nothing Then
                    f86 = New Sincronizar()
                End If
                f86.CONTROL = 40
                f86.Label1.Text = "Espere un momento. Desbloqueando fotografías ..."
                f86.Top = 0
                f86.ShowDialog()

        End Select

    End Sub

    ''' <summary>
    ''' Runs after the main window has closed. It closes the shared dbConnection only if its State
    ''' is Open, then drops the losDATOS reference.
    ''' </summary>
    Private Sub frmCaratula_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If dbConnection.State = ConnectionState.Open Then
            dbConnection.Close()
        End If
        ' Assigning Nothing only drops this reference. It does not close or dispose the object
        ' losDATOS held.
        losDATOS = Nothing
    End Sub

    ''' <summary>
    ''' Every request to close the main window comes through here, including btnSalir, the
    ''' ExportarCSV entry and the window's own close box. Answering No sets e.Cancel and leaves
    ''' everything open.
    ''' </summary>
    Private Sub Caratula_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MessageBox.Show("¿Desea salir de la aplicación?", "Cerrar aplicación", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            e.Cancel = True
        Else
            ' Import error files are deleted first because End, on the next line, stops the
            ' process at once without running any further Visual Basic code. Anything that must
            ' happen on exit has to come before it.
            Borrar_Ficheros_Errores_Importacion()
            End
        End If
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Me.Close routes through Caratula_FormClosing, so leaving with this button is also
        ' confirmed.
        Me.Close()
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        ' Each menu handler only forwards a fixed name. Creating, configuring and showing the
        ' screen all happen in Show_Formulario.
        Show_Formulario("AcercaDe")
    End Sub

    Private Sub ClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientesToolStripMenuItem.Click
        Show_Formulario("Clientes")
    End Sub

    Private Sub ProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedoresToolStripMenuItem.Click
        Show_Formulario("Proveedores")
    End Sub

    Private Sub FormasDePagoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormasDePagoToolStripMenuItem.Click
        Show_Formulario("FormasDePago")
    End Sub

    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
        ' The string has no accent ("Parametros") even though the menu item's name has one,
        ' because it must match the Case label in Show_Formulario, not the control name.
        Show_Formulario("Parametros")
    End Sub

    Private Sub ArtículosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArtículosToolStripMenuItem.Click
        ' "Articulos" opens the Productos screen kept in f18.
        Show_Formulario("Articulos")
    End Sub

    Private Sub FamiliasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FamiliasToolStripMenuItem.Click
        Show_Formulario("Familias")
    End Sub

    Private Sub mnuVentas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVentas.Click
        ' Ventas is the first entry in Show_Formulario to set Top to 0 rather than 25.
        Show_Formulario("Ventas")
    End Sub

    Private Sub VendedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VendedoresToolStripMenuItem.Click
        Show_Formulario("Vendedores")
    End Sub

    Private Sub EntradaDeStockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntradaDeStockToolStripMenuItem.Click
        ' "EntradaStock" opens an EntradaAlbaranes screen with Show, so this handler returns as
        ' soon as the screen is displayed.
        Show_Formulario("EntradaStock")
    End Sub


    Private Sub MetalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetalesToolStripMenuItem.Click
        Show_Formulario("Metales")
    End Sub

    Private Sub GrabadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrabadosToolStripMenuItem.Click
        Show_Formulario("Grabados")
    End Sub

    Private Sub AcabadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcabadosToolStripMenuItem.Click
        Show_Formulario("Acabados")
    End Sub

    Private Sub ElaboracionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElaboracionesToolStripMenuItem.Click
        Show_Formulario("Elaboraciones")
    End Sub

    Private Sub SuperficiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuperficiesToolStripMenuItem.Click
        Show_Formulario("Superficies")
    End Sub

    Private Sub TallasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TallasToolStripMenuItem.Click
        Show_Formulario("Tallas")
    End Sub

    Private Sub AtributosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AtributosToolStripMenuItem.Click
        Show_Formulario("Atributos")
    End Sub

    Private Sub frmCaratula_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Both timers are enabled again each time the main window raises GotFocus. Setting Enabled
        ' to True on a timer that is already running leaves it running.
        Timer1.Enabled = True '30/10/2017
        Timer2.Enabled = True '30/10/2017
    End Sub

End Class
