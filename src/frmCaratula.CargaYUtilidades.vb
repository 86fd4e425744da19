' Runs the main window of the store program. On load it shows the login dialog modally, then hides
' or disables menu entries according to the global user type, and compares the running version
' with the latest one available. Most menu handlers just pass a key string to Show_Formulario. A
' few work on the database directly through the shared dbCommand and DATOS_TABLA: they empty
' tables, overwrite customer addresses, renumber customer codes, trim barcodes and refill a colour
' table. Timer1 and the global FlagReentrada let a finished goods-entry form ask for another one
' to be opened.
Partial Public Class frmCaratula
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the login dialog must close before TipoUsuario is read. Menu changes are
    ''' made only after that point, so anything that sets the user type has to happen inside that
    ''' dialog.
    ''' </summary>
    Private Sub frmCaratula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window title is padded with spaces and followed by the global store header, so the
        ' store name appears in the caption.
        Me.Text = "     LorroRex       " & CabeceraTienda

        ' The Login instance is kept in f19 and created only when it is still Nothing. Repeated
        ' loads therefore reuse the same login form along with any state it holds.
        If f19 Is Nothing Then
            f19 = New Login
        End If

        ' Exactly one brand logo is made visible on the login form, chosen by IDMarca. Any other
        ' value leaves every logo in its default state. The match is case-sensitive, so a value of
        ' "pip" would show no logo.
        Select Case IDMarca
            Case "DRASADEX"
                f19.logoDrasaDex.Visible = True
            Case "TRIUMPH"
                f19.logoTriumph.Visible = True
            Case "PIP"
                f19.LogoPIP.Visible = True
        End Select
        ' ShowDialog blocks this Load handler until the login form closes. Everything below runs
        ' with whatever TipoUsuario and flags hold at that moment.
        f19.ShowDialog()

        ' Users of type 0, or of any value not listed, keep the full menu. Type 1 greys items out
        ' with Enabled, so they stay in view but cannot be used. Types 2, 3 and 4 hide items
        ' completely with Visible.
        Select Case TipoUsuario
            Case 1  'SuperUsuario (acceso desde la caseta)
                ProveedoresToolStripMenuItem.Enabled = False
                UsuariosToolStripMenuItem.Enabled = False
                ParámetrosToolStripMenuItem.Enabled = False
                MovimientosStockToolStripMenuItem.Enabled = False
                BorrarResiduosDeProductosToolStripMenuItem.Enabled = False
                PonerPrecioALosAtributosCon000ToolStripMenuItem.Enabled = False
                PrestashopToolStripMenuItem.Enabled = False
                InventarioToolStripMenuItem.Enabled = False
                ConfiguraciónDeLaBDAToolStripMenuItem.Enabled = False
                VendedoresToolStripMenuItem.Enabled = False
                ImportaciónDeDatosToolStripMenuItem.Enabled = False
                GestiónDeTiendasToolStripMenuItem.Enabled = False
                EnvíoDeSMSToolStripMenuItem.Visible = False
            ' Hiding m_Tablas or UtilidadesToolStripMenuItem also hides every entry beneath it.
            ' The sub-items do not need to be switched off one by one.
            Case 2  'Acceso desde gestión
                m_Tablas.Visible = False
                MovimientosStockToolStripMenuItem.Visible = False
                EstadísticasToolStripMenuItem.Visible = False
                PrestashopToolStripMenuItem.Visible = False
                UtilidadesToolStripMenuItem.Visible = False
                GestiónEconómicaToolStripMenuItem.Visible = False
                GestiónDeFotografíasToolStripMenuItem.Visible = False
                EnvíoDeSMSToolStripMenuItem.Visible = False
            ' The dependent profile loses the most entries. Among them are the database
            ' maintenance items: create, check, delete and configure. Of these, only the
            ' BorrarBaseDeDatos handler empties tables directly in this class; the others open
            ' forms.
            Case 3  'Dependiente
                ArtículosToolStripMenuItem.Visible = False
                FamiliasToolStripMenuItem.Visible = False
                AtributosToolStripMenuItem.Visible = False
                ProveedoresToolStripMenuItem.Visible = False
                VendedoresToolStripMenuItem.Visible = False
                FormasDePagoToolStripMenuItem.Visible = False
                UsuariosToolStripMenuItem.Visible = False
                ParámetrosToolStripMenuItem.Visible = False
                CambioDeCategoríasDeProductosToolStripMenuItem1.Visible = False
                ProductosEnDesusoYDuplicidadesToolStripMenuItem.Visible = False
                AtributosEnDesusoToolStripMenuItem.Visible = False
                ListadoPorProveedoresToolStripMenuItem.Visible = False
                PonerPrecioALosAtributosCon000ToolStripMenuItem.Visible = False
                PrestashopToolStripMenuItem.Visible = False
                RellenarColoresDeTucTucToolStripMenuItem.Visible = False
                PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Visible = False
                ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Visible = False
                ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Visible = False
                ImportaciónDeDatosToolStripMenuItem.Visible = False
                GestiónDeTiendasToolStripMenuItem.Visible = False
                CrearTablasToolStripMenuItem.Visible = False
                ComprobarTablasToolStripMenuItem.Visible = False
                BorrarBaseDeDatosToolStripMenuItem.Visible = False
                ConfiguraciónDeLaBDAToolStripMenuItem.Visible = False
                EnvíoDeSMSToolStripMenuItem.Visible = False
            ' Type 4 keeps the top-level statistics and economic menus that type 2 hides. It also
            ' hides a longer list of individual stock, inventory and pricing utilities.
            Case 4
                m_Tablas.Visible = False
                PrestashopToolStripMenuItem.Visible = False
                UtilidadesToolStripMenuItem.Visible = False
                GestiónDeFotografíasToolStripMenuItem.Visible = False
                EnvíoDeSMSToolStripMenuItem.Visible = False
                CambioDeCategoríasDeProductosToolStripMenuItem1.Visible = False
                ProductosEnDesusoYDuplicidadesToolStripMenuItem.Visible = False
                AtributosEnDesusoToolStripMenuItem.Visible = False
                BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Visible = False
                BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Visible = False
                ListadoPorProveedoresToolStripMenuItem.Visible = False
                DescuentosToolStripMenuItem.Visible = False
                TarasYDevolucionesToolStripMenuItem.Visible = False
                InventarioToolStripMenuItem.Visible = False
                InventarioporSelecciónToolStripMenuItem.Visible = False
                PrevisiónMensualDeVentasToolStripMenuItem.Visible = False
                PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Visible = False
                PonerPrecioALosAtributosCon000ToolStripMenuItem.Visible = False
                ColocarTodosLosPreciosConXx99ToolStripMenuItem.Visible = False
                RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Visible = False
        End Select

        'Si estamos en la caseta dependiente tiene acceso a registrar el producto
        If FlagSeguridadLocal = True Then
            ' This runs after the user-type block, so it can show the register entry again even
            ' for a profile that would otherwise have less access.
            RegistrarToolStripMenuItem.Visible = True
        End If

        ' TextoAviso and VersionDisponible are globals that must already hold values before the
        ' form loads.
        lblAviso.Text = TextoAviso
        If VersionDisponible = My.Application.Info.Version.ToString Then
            lblVersion.Text = "Su LorroRex está actualizado"
        Else
            lblVersion.Text = "Su versión actual es la " & My.Application.Info.Version.ToString & " La última versión disponible es la " & VersionDisponible
        End If

    End Sub

    ''' <summary>
    ''' FlagOrigenPass must be set before ShowDialog so the password dialog knows which action asked
    ''' for it. The default instance of InputBoxPass is used, so the flag stays on that shared
    ''' instance afterwards.
    ''' </summary>
    Private Sub RegistrarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarToolStripMenuItem.Click
        'Para comprobar que el usuario es el superadmin, el administrador o el gestor pide el password del superadmin
        InputBoxPass.FlagOrigenPass = "REGISTRAR"
        InputBoxPass.ShowDialog()
    End Sub

    Private Sub UsuariosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsuariosToolStripMenuItem.Click
        ' The form key is a plain string, so a misspelt key is not caught when the code compiles.
        ' The same pattern applies to every Show_Formulario call in this class.
        Show_Formulario("Usuarios")
    End Sub

    Private Sub EstadísticasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstadísticasToolStripMenuItem.Click
        Show_Formulario("Estadisticas")
    End Sub

    Private Sub EtiquetasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtiquetasToolStripMenuItem.Click
        Show_Formulario("Etiquetas")
    End Sub

    Private Sub CambiosEAN13ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiosEAN13ToolStripMenuItem.Click
        Cambio_EAN13()
    End Sub

    Private Sub PonerPrecioALosAtributosCon000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PonerPrecioALosAtributosCon000ToolStripMenuItem.Click
        PonerPrecioAttr()
    End Sub

    Private Sub BorrarResiduosDeProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarResiduosDeProductosToolStripMenuItem.Click
        Borrar_Residuos_Productos()
    End Sub

    Private Sub SincronizarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SincronizarToolStripMenuItem.Click
        Show_Formulario("Sincronizar")
    End Sub

    Private Sub TraspasoDeStockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraspasoDeStockToolStripMenuItem.Click
        Show_Formulario("TraspasoStock")
    End Sub

    Private Sub CrearTablasEnPrestashopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Show_Formulario("CrearTablasPrestashop")
    End Sub

    Private Sub ConfiguraciónDeLaBDAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfiguraciónDeLaBDAToolStripMenuItem.Click
        ' Each click builds a new configuration form and shows it modally, so no state from
        ' earlier openings is carried over.
        Dim Configuracion As New Formulario_BDA
        Configuracion.ShowDialog()
    End Sub

    Private Sub InventarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InventarioToolStripMenuItem.Click
        Show_Formulario("Inventario")
    End Sub

    Private Sub ImportaciónDeDatosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDeDatosToolStripMenuItem.Click

    End Sub

    Private Sub CrearArchivosCSVDeProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrearArchivosCSVDeProductosToolStripMenuItem.Click
        Show_Formulario("ExportarCSV")
    End Sub

    Private Sub PedidosDePrestashopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PedidosDePrestashopToolStripMenuItem.Click
        Show_Formulario("Pedidos")
    End Sub

    ''' <summary>
    ''' Two separate Yes/No confirmations must both be answered Yes; either No leaves at once
    ''' without touching the database.
    ''' </summary>
    Private Sub BorrarBaseDeDatosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarBaseDeDatosToolStripMenuItem.Click
        'Esta funcionalidad solo debe usarla el desarrollador
        If (MessageBox.Show("Esta operación BORRARÁ de forma irreversible los siguientes datos:" & Chr(13) & Chr(10) & _
                            "ATRIBUTOS" & Chr(13) & Chr(10) & _
                            "GRUPOS DE ATRIBUTOS" & Chr(13) & Chr(10) & _
                            "CATEGORÍAS" & Chr(13) & Chr(10) & _
                            "CLIENTES" & Chr(13) & Chr(10) & _
                            "MOVIMIENTOS DE PRODUCTOS" & Chr(13) & Chr(10) & _
                            "PRODUCTOS" & Chr(13) & Chr(10) & _
                            "PROVEEDORES" & Chr(13) & Chr(10) & _
                            "TICKETS" & Chr(13) & Chr(10) & _
                            "VALES" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                            "¿Está seguro que desea borrar estos datos?", "Borrado de datos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub

        If (MessageBox.Show("Asegúrese de que desea realizar está operación. No se puede recuperar." & Chr(13) & Chr(10) & _
                            "¿Está seguro que desea borrar todos los datos?", "Borrado de datos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub


        ' Each DELETE runs as a separate statement on the shared command. If one fails, the
        ' exception ends the handler, and the tables emptied before it stay emptied.
        dbCommand.CommandText = "DELETE FROM tpv_albaranes"
        dbCommand.ExecuteNonQuery()
        ' DoEvents between statements lets the window repaint and handle messages while the long
        ' deletes run.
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
        dbCommand.CommandText = "DELETE FROM tpv_clientes"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_colores_pepejeans"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_inventario"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_mayoral_colores"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_mayoral_precios"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_mov_entrada"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_pantallas"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_pendientes"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos_alquilados"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos_atributos"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos_puntos"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_productos_tienda"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_proveedores"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_tarjetas_regalo"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_tickets"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_tickets_cancelados"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_tickets_lineas"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        dbCommand.CommandText = "DELETE FROM tpv_tickets_lineas_cancelados"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        ' The End that follows stops the whole application straight after the last delete, so the
        ' user has to start the program again.
        dbCommand.CommandText = "DELETE FROM tpv_vales"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        End

    End Sub

    Private Sub CrearTablasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrearTablasToolStripMenuItem.Click
        ' This shows the same form as the unwired CrearTablasEnPrestashop handler, but only after
        ' a confirmation.
        If (MessageBox.Show("¿Está seguro que desea crear las tablas?", "Preparación del programa", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub
        Show_Formulario("CrearTablasPrestashop")
    End Sub

    Private Sub ComprobarTablasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarTablasToolStripMenuItem.Click
        Show_Formulario("ComprobarTablas")
    End Sub

    Private Sub ImportaciónDesdeTPVNetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDesdeTPVNetToolStripMenuItem.Click
        Show_Formulario("ImportacionDatos")
    End Sub

    Private Sub ImportaciónDeAlbaránDeMayoralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Click
        Show_Formulario("ImportacionMayoral")
    End Sub

    Private Sub GestiónDeTiendasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GestiónDeTiendasToolStripMenuItem.Click
        Show_Formulario("GestionTiendas")
    End Sub

    Private Sub ImportarFakeNamesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarFakeNamesToolStripMenuItem.Click
        Importar_fake_nombres()
    End Sub

    Private Sub CambioClientesAFakesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambioClientesAFakesToolStripMenuItem.Click


        ' Rows come from the address table named with the prefix in PrefijoBDAPS. Each row's
        ' id_customer is then used to load a customer record from the program's own data.
        losDATOS = DATOS_TABLA("SELECT * FROM " & PrefijoBDAPS & "_address")
        Dim unCLIENTE As clsClientes
        ' An empty result skips the loop. losDATOS is still cleared, and the message is still
        ' shown.
        If losDATOS.Tables(0).Rows.Count > 0 Then
            For Each r In losDATOS.Tables(0).Rows
                ' A customer object is built for each address row. Several addresses with the same
                ' id_customer therefore load the same customer again, and each UPDATE is run again
                ' with the same values.
                unCLIENTE = New clsClientes(r("id_customer"), False)
                ' Company, last name and second address line are set to empty literals. The other
                ' fields come from the loaded customer, and the WHERE clause matches on the same
                ' id_customer.
                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_address FIELDS SET " & _
                            "company =''," & _
                            "lastname =''," & _
                            "firstname =?," & _
                            "address1=?," & _
                            "address2=''," & _
                            "postcode=?," & _
                            "city=?," & _
                            "phone=?," & _
                            "dni=?" & _
                            " WHERE id_customer=?"
                ' The command object is shared, so any parameters left over from an earlier use
                ' are removed before these are added.
                dbCommand.Parameters.Clear()
                ' Adding "" turns a Nothing property into an empty string, so no null value is
                ' sent. The seven parameters are added in the same order as the ? placeholders;
                ' they are matched by position, so this order must stay in step with the SQL text.
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.Nombre & "")
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.Direccion & "")
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.CPostal & "")
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.Poblacion & "")
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.Telefono1 & "")
                dbCommand.Parameters.AddWithValue("?", unCLIENTE.Nif & "")
                dbCommand.Parameters.AddWithValue("?", r("id_customer"))
                ' The Finally block clears parameters even when the UPDATE throws. The exception
                ' still ends the loop, and rows already updated stay changed.
                Try
                    dbCommand.ExecuteNonQuery()
                Finally
                    dbCommand.Parameters.Clear()
                End Try

            Next
        End If
        losDATOS = Nothing
        MsgBox("realizado")


    End Sub

    Private Sub SelecciónDeProductosParaPrestashopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónDeProductosParaPrestashopToolStripMenuItem.Click
        Show_Formulario("SeleccionPrestashop")
    End Sub

    Private Sub ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Click
        Show_Formulario("ImportacionClientesAccess")
    End Sub

    Private Sub PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Click
        PonerPuntosIgualAPrecio()
    End Sub

    Private Sub SincronizarActualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SincronizarActualizacionesToolStripMenuItem.Click
        Show_Formulario("SincronizarAct")
    End Sub

    Private Sub RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotos")
    End Sub

    Private Sub ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Click
        Show_Formulario("ImportacionClientesTPVNet")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer switches itself off first, so each Enabled = True from elsewhere gives at most
        ' one tick.
        Timer1.Enabled = False
        ' Only the value 1 does anything. Any other value leaves FlagReentrada unchanged and opens
        ' nothing.
        Select Case FlagReentrada
            Case 1          'Todo ha ido bien, pedimos otro eANTRADA
                FlagReentrada = 0
                ' The flag is reset before this check. A non-zero user type therefore clears the
                ' request without opening a new entry form.
                If TipoUsuario <> 0 Then Exit Sub
                Dim unformulario As New EntradaAlbaranes
                ' CerrandoForms is attached before the form is shown, so it runs when this new
                ' form closes.
                AddHandler unformulario.FormClosed, AddressOf CerrandoForms
                unformulario.Top = 0
                unformulario.ShowDialog()
        End Select
    End Sub

    Private Sub InventarioporSelecciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InventarioporSelecciónToolStripMenuItem.Click
        Show_Formulario("InventarioPorSeleccion")
    End Sub

    Private Sub RenombrarFotosDeMayoralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeMayoralToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosMayoral")
    End Sub

    Private Sub ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Click
        If (MessageBox.Show("¿Está seguro que desea realizar esta operación?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub
        ' Only codes below 900000 are shifted. For example, 123 becomes 900123, while 900123 is
        ' left alone, so a second run does not add the offset again.
        dbCommand.CommandText = "UPDATE tpv_clientes FIELDS SET Codigo= Codigo + 900000 WHERE Codigo < 900000"
        dbCommand.ExecuteNonQuery()
        MessageBox.Show("Operación realizada", "Todo correcto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CambioDeCategoríasDeProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Show_Formulario("ProductosCategorias")
    End Sub

    Private Sub ProductosEnDesusoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Show_Formulario("ProductosDesuso")
    End Sub

    Private Sub RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Click
        Show_Formulario("SincronizarNombreFotosRef")
    End Sub

    Private Sub RegularizarStockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegularizarStockToolStripMenuItem.Click
        Show_Formulario("RegularizacionStock")
    End Sub

    Private Sub RenombrarFotosDePepeJeansToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDePepeJeansToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosPepeJeans")
    End Sub

    Private Sub ProductosEnDesusoYDuplicidadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductosEnDesusoYDuplicidadesToolStripMenuItem.Click
        Show_Formulario("ProductosDesuso")
    End Sub

    Private Sub CambioDeCategoríasDeProductosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambioDeCategoríasDeProductosToolStripMenuItem1.Click
        Show_Formulario("ProductosCategorias")
    End Sub

    Private Sub DescuentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescuentosToolStripMenuItem.Click
        Show_Formulario("Descuentos")
    End Sub

    Private Sub AtributosEnDesusoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AtributosEnDesusoToolStripMenuItem.Click
        Show_Formulario("AtributosDesuso")
    End Sub

    Private Sub ConexiónRemotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConexiónRemotaToolStripMenuItem.Click
        Process.Start("http://www.soporte-tpv.example/descargas/control-remoto.exe")
    End Sub

    Private Sub RenombrarFotosDeTuttoPiccoloToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosTuttoPiccolo")
    End Sub

    Private Sub RellenarColoresDeTucTucToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RellenarColoresDeTucTucToolStripMenuItem.Click
        ' The table is emptied first, so running this again gives the same nine rows and no
        ' duplicates.
        dbCommand.CommandText = "DELETE FROM tpv_colores_tuctuc"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()
        ' Codes are written as quoted text, so leading zeros such as '01' and '09' are kept.
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '09',nombre='gris'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '01',nombre='rosa'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '02',nombre='celeste'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '13',nombre='beige'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '05',nombre='blanco'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '30',nombre='negro'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '03',nombre='rojo'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '04',nombre='marino'"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '12',nombre='fuxia'"
        dbCommand.ExecuteNonQuery()
        MessageBox.Show("Operación realizada", "Tuc Tuc", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RenombrarFotosDeTucTucToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeTucTucToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosTucTuc")
    End Sub

    Private Sub ReconstrucciónDeAtributosDeProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Click
        Show_Formulario("ReconstruccionAtributos")
    End Sub

    Private Sub RenombrarFotosTommyHilfigerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosTommyHilfigerToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosTommyHilfiger")

    End Sub

    Private Sub RenombrarFotosDeTiffosiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenombrarFotosDeTiffosiToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosTiffosi")
    End Sub

    Private Sub TarasYDevolucionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarasYDevolucionesToolStripMenuItem.Click
        Show_Formulario("Taras")
    End Sub

    Private Sub ImportaciónMelybeaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónMelybeaToolStripMenuItem.Click
        ' The import runs through a routine on EntradaAlbaranes, called directly from this handler
        ' without opening a form here.
        EntradaAlbaranes.Importacion_Melybea_proveedores()
    End Sub

    Private Sub QuitarEspaciosEANToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitarEspaciosEANToolStripMenuItem.Click
        ' Barcodes are trimmed first in tpv_productos_tienda and then in tpv_productos. The same
        ' pattern is used for both tables.
        Dim losDATOS As DataSet = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda")
        For Each r As DataRow In losDATOS.Tables(0).Rows
            ' The WHERE clause uses the untrimmed value. Every row with that exact barcode is
            ' updated at once, and later duplicate rows just write the same value again.
            dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET ean13=? WHERE ean13=?"
            dbCommand.Parameters.Clear()
            ' Trim removes leading and trailing spaces only. For example, " 8400000000001 "
            ' becomes "8400000000001", and spaces inside the code stay. CStr throws on a DBNull
            ' ean13, which would end the handler partway.
            dbCommand.Parameters.AddWithValue("?", Trim(CStr(r("ean13"))))
            dbCommand.Parameters.AddWithValue("?", r("ean13"))
            Try
                dbCommand.ExecuteNonQuery()
            Finally
                dbCommand.Parameters.Clear()
            End Try
        Next
        losDATOS = Nothing
        ' The DataSet variable is reused for the second table. The first table's updates are
        ' already done by this point.
        losDATOS = DATOS_TABLA("SELECT ean13 FROM tpv_productos")
        For Each r As DataRow In losDATOS.Tables(0).Rows
            dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET ean13=? WHERE ean13=?"
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("?", Trim(CStr(r("ean13"))))
            dbCommand.Parameters.AddWithValue("?", r("ean13"))
            Try
                dbCommand.ExecuteNonQuery()
            Finally
                dbCommand.Parameters.Clear()
            End Try
        Next
        losDATOS = Nothing
        MsgBox("realizado")
    End Sub

    Private Sub ListadoPorProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListadoPorProveedoresToolStripMenuItem.Click
        Show_Formulario("ListadoPorProveedores")
    End Sub

    Private Sub RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Click
        ' The backup is done entirely by Realizar_Backup, with no confirmation or message added
        ' here.
        Realizar_Backup()
    End Sub

End Class
