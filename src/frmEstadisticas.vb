' A report selection form: the user picks one report with a radio button, plus a store and dates,
' and the click handler calls the matching report routine. The load handler sets default dates,
' fills the store list and selects the current store (nTienda), then disables options based on
' TipoUsuario. Range reports read fDesde and fHasta, while the cash-closing summaries and the
' daily report read the single date in Fecha. The product and client listings are checked before
' the store, so they need neither a store nor dates.
Imports Syncfusion.Windows.Forms

Public Class frmEstadisticas
    ''' <summary>
    ''' The button caption is a progress indicator: it is changed before any work and set back to
    ''' "Aceptar" on each of the three early exits and at the end. Every If block after the store
    ''' check is tested in turn rather than chained with ElseIf.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        btnAceptar.Text = "Preparando informe ..."
        ' These two listings return before the store check, so they run even when no store is
        ' selected, and they receive no arguments.
        If rdListadoProductos.Checked = True Then
            Exportar_Listado_Productos()
            btnAceptar.Text = "Aceptar"
            Exit Sub
        End If
        If rdListadoClientes.Checked = True Then
            Exportar_Listado_Clientes()
            btnAceptar.Text = "Aceptar"
            Exit Sub
        End If
        ' SelectedIndex -1 means no store is chosen. Every report below receives the store's
        ' display text, so nothing further runs without a selection.
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnAceptar.Text = "Aceptar"
            Exit Sub
        End If
        If rdListadoVentas.Checked = True Then
            ' .Date drops the time of day from each picker. For example, an fHasta value at 15:30
            ' is passed as midnight of that same day.
            Exportar_ListadoVentas(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdListadoReposiciones.Checked = True Then
            Listado_Reposiciones(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdRankingRef.Checked = True Then
            Ranking_VentasRef(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdRankingProv.Checked = True Then
            Ranking_VentasProv(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdRankingAttr.Checked = True Then
            Ranking_VentasAttr(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdInventario.Checked = True Then
            ' Inventory takes only the store name and ignores both date pickers.
            Exportar_Inventario(cbTiendas.Text)
        End If
        If rdArqueo.Checked = True Then
            Exportar_Arqueo(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdVendedor.Checked = True Then
            Exportar_EstadisticaPorVendedor(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdCliente.Checked = True Then
            Exportar_EstadisticaPorCliente(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdProducto.Checked = True Then
            Exportar_EstadisticaPorProducto(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdFamilia.Checked = True Then
            Exportar_EstadisticaPorFamilia(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdAtributos.Checked = True Then
            Exportar_EstadisticaPorAtributo(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdProveedor.Checked = True Then
            Exportar_EstadisticaPorProveedor(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdUsoPuntos.Checked = True Then
            Exportar_UsoPuntos(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdResumenCaja.Checked = True Then
            ' Yes prints on the ticket printer and No previews on screen.
            ' Cash closings use the single day in Fecha, not the range.
            If MessageBox.Show("¿Desea imprimir el arqueo por la impresora de tickets?", "¿Imprimir o previsualizar?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Imprimir_CierreCaja(Fecha.Value.Date, cbTiendas.Text)
            Else
                Imprimir_CierreCajaPantalla(Fecha.Value.Date, cbTiendas.Text)
            End If
        End If
        If rdResumenCajaResumido.Checked = True Then
            If MessageBox.Show("¿Desea imprimir el arqueo resumido por la impresora de tickets?", "¿Imprimir o previsualizar?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Imprimir_CierreCajaResumido(Fecha.Value.Date, cbTiendas.Text)
            Else
                Imprimir_CierreCajaPantallaResumido(Fecha.Value.Date, cbTiendas.Text)
            End If
        End If
        If rdInformeDiario.Checked = True Then
            Dim dsDatos As DataSet
            Dim dbRow As Object
            ' The whole tpv_diarios table is emptied through the shared dbCommand before the loop.
            ' The loop then runs Informe_Diario for each row of tpv_tiendas, regardless of which
            ' store cbTiendas shows.
            dbCommand.CommandText = "DELETE FROM tpv_diarios"
            dbCommand.ExecuteNonQuery()
            dsDatos = DATOS_TABLA("SELECT nombre FROM tpv_tiendas")
            For Each dbRow In dsDatos.Tables(0).Rows
                ' dbRow is declared as Object, so dbRow("nombre") is resolved late-bound. It
                ' passes each store's name column together with the single date from Fecha.
                Informe_Diario(Fecha.Value.Date, dbRow("nombre"))
            Next dbRow
            MsgBox("Operación realizada", MsgBoxStyle.Information)
        End If
        If rdInformeComisiones.Checked = True Then
            informe_Vendedores_Variables(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdAperturasCajon.Checked = True Then
            Exportar_ApeturasCajon(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdHoras.Checked = True Then
            Exportar_EstadisticaPorHora(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdEntradasSalidas.Checked = True Then
            Exportar_EntradasSalidas(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        If rdInformeCompraVenta.Checked = True Then
            Exportar_InformeCompraVenta(cbTiendas.Text, fDesde.Value.Date, fHasta.Value.Date)
        End If
        btnAceptar.Text = "Aceptar"
    End Sub

    ''' <summary>
    ''' Initial state is set here, and the order matters. The store list must be filled before
    ''' IndexOf can find nTienda in it, and the permission block runs last so it can lock the combo
    ''' on that selection.
    ''' </summary>
    Private Sub frmEstadisticas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fecha.Value = Now
        ' The first-of-month date is built as a string and converted when assigned. For example,
        ' month 3 yields "01/3/" followed by the year, so the result depends on the current
        ' culture reading the first number as the day.
        fDesde.Value = "01/" & Now.Month & "/" & Now.Year
        fHasta.Value = Now
        CARGAR_CB_TIENDAS(cbTiendas)
        ' IndexOf returns -1 when nTienda is not among the loaded items. That leaves no store
        ' selected, and the click handler then shows the "Seleccione tienda" warning.
        cbTiendas.SelectedIndex = cbTiendas.Items.IndexOf(nTienda)

        ' Only values 1, 3 and 4 change anything; any other TipoUsuario leaves every option and
        ' the store combo enabled. Disabling a radio button only stops the user from choosing it
        ' and does not clear its Checked state.
        Select Case TipoUsuario
            Case 1
                rdListadoVentas.Enabled = False
                rdVendedor.Enabled = False
                rdCliente.Enabled = False
                rdProducto.Enabled = False
                rdFamilia.Enabled = False
                rdAtributos.Enabled = False
                rdProveedor.Enabled = False
                rdInformeComisiones.Enabled = False
                rdInformeCompraVenta.Enabled = False
                ' With the combo disabled, these users can only report on the store chosen from
                ' nTienda at load.
                cbTiendas.Enabled = False
            Case 3
                cbTiendas.Enabled = False
                rdUsoPuntos.Enabled = False
                rdAperturasCajon.Enabled = False
                rdInformeComisiones.Enabled = False
                rdInformeCompraVenta.Enabled = False
            ' Case 4 leaves cbTiendas enabled and leaves rdListadoReposiciones,
            ' rdResumenCajaResumido, rdInformeDiario and rdEntradasSalidas selectable, along with
            ' any other option not listed here.
            Case 4
                rdListadoVentas.Enabled = False
                rdListadoProductos.Enabled = False
                rdListadoClientes.Enabled = False
                rdInventario.Enabled = False
                rdUsoPuntos.Enabled = False
                rdAperturasCajon.Enabled = False
                rdArqueo.Enabled = False
                rdResumenCaja.Enabled = False
                rdProducto.Enabled = False
                rdFamilia.Enabled = False
                rdAtributos.Enabled = False
                rdVendedor.Enabled = False
                rdCliente.Enabled = False
                rdProveedor.Enabled = False
                rdHoras.Enabled = False
                rdRankingRef.Enabled = False
                rdRankingProv.Enabled = False
                rdRankingAttr.Enabled = False
                rdInformeComisiones.Enabled = False
                rdInformeCompraVenta.Enabled = False
        End Select
    End Sub

    Private Sub rdListadoProductos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdListadoProductos.CheckedChanged

    End Sub

    Private Sub rdInventario_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdInventario.CheckedChanged

    End Sub

    Private Sub fHasta_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fHasta.ValueChanged

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub rdRankingProv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdRankingProv.CheckedChanged

    End Sub

    Private Sub rdProducto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdProducto.CheckedChanged


    End Sub

    Private Sub GradientPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GradientPanel1.Paint

    End Sub
End Class
