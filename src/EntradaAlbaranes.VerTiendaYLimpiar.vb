' Shows the saved tpv_albaranes rows for one store in ListView1, clears the entry controls, and
' fills the colour and size combo boxes from a timer tick. The store button runs one query, builds
' one list item per returned row, then recolours the list. The timer handler switches itself off
' before loading, so the combo boxes load once for each time Timer1 is enabled.
Imports LorroRex.Mod_ADO_Utilidades
Imports LorroRex.Mod_Funciones
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    Private Sub btnVerTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerTienda.Click
        ' With no store selected, the handler returns before ListView1 is cleared, so the current
        ' list stays as it is.
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim dts As DataSet
        Dim raux As Object

        ListView1.Items.Clear()

        ' The store text is escaped before it goes into the SQL string, and rows come back newest
        ' first by fecha.
        dts = DATOS_TABLA("SELECT * FROM tpv_albaranes WHERE tienda= '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(cbTiendas.Text) & "' ORDER BY fecha DESC")

        If dts.Tables(0).Rows.Count > 0 Then
            For Each raux In dts.Tables(0).Rows
                Dim n12 As New ListViewItem
                ' Each item's columns follow the field order below. coste and pvp are formatted
                ' with Formato3, and categoria is shown through NOMBRE_CATEGORIA.
                n12 = New ListViewItem(raux("proveedor").ToString)
                n12.SubItems.Add(raux("albaran"))
                n12.SubItems.Add(raux("fecha"))
                n12.SubItems.Add(raux("tienda"))
                n12.SubItems.Add(raux("ean13"))
                n12.SubItems.Add(raux("referencia"))
                n12.SubItems.Add(raux("nombre"))
                n12.SubItems.Add(Format(raux("coste"), Formato3))
                n12.SubItems.Add(Format(raux("pvp"), Formato3))
                n12.SubItems.Add(raux("tipoiva"))
                n12.SubItems.Add(NOMBRE_CATEGORIA(raux("categoria")))
                n12.SubItems.Add(raux("cantidad"))
                n12.SubItems.Add(raux("color"))
                n12.SubItems.Add(raux("talla"))
                ListView1.Items.Add(n12)
            Next
        End If

        dts = Nothing

        ' Runs even when no rows came back.
        colorearListView(ListView1)
    End Sub

    Friend Sub Limpiar_pantalla()
        TextBoxExt_02.Text = ""
        TextBoxExt_03.Text = ""
        TextBoxExt_04.Text = ""

        CurrencyTextBox_02.DecimalValue = 0
        CurrencyTextBox_03.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0

        ' Both SelectedIndex and Text are reset, so neither a picked entry nor typed text stays
        ' behind.
        cbTipoIVA.SelectedIndex = -1
        cbTipoIVA.Text = ""
        cbCategoria.SelectedIndex = -1
        cbCategoria.Text = ""
        cbColor.SelectedIndex = -1
        cbColor.Text = ""
        cbTalla.SelectedIndex = -1
        cbTalla.Text = ""
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first, so the tick cannot fire again while the combo boxes load.
        Timer1.Enabled = False
        cbColor.DroppedDown = True
        cbColor.Text = "Cargando"
        ' DoEvents lets the open dropdown and its Cargando text paint before the load blocks.
        Application.DoEvents()
        CARGAR_CB_ATRIBUTOS(cbColor, ID_GATRIBUTO("Color"))
        cbColor.DroppedDown = False
        ' Clearing the text keeps the Cargando placeholder from staying as a value.
        cbColor.Text = ""
        cbTalla.DroppedDown = True
        cbTalla.Text = "Cargando"
        Application.DoEvents()
        CARGAR_CB_ATRIBUTOS(cbTalla, ID_GATRIBUTO("Talla"))
        cbTalla.DroppedDown = False
        cbTalla.Text = ""
    End Sub

End Class
