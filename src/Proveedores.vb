''' <summary>
''' Maintains supplier records in a form: a code box drives loading, a set of indexed text boxes
''' plus payment-method and VAT combos hold the fields, and a list view shows search results. Load
''' builds the indexed text-box arrays, wires their handlers and fills both combos, and Enter keys
''' then walk the user through the fields in a fixed order. Typing or picking a code calls
''' Leer_Proveedor, which replaces the shared cProveedor object and copies its data into the boxes,
''' while Grabar copies the boxes back and saves either a new or an existing record. The flags
''' blnNuevoRegistro, blnHayCambios and blnIgnora, shared by these handlers, decide between insert
''' and update, whether exit prompts to save, and whether combo events react.
''' </summary>
Public Class Proveedores

    ''' <summary>
    ''' Indexed access to the TextBoxExt_nn boxes; the handlers assume position n is TextBoxExt_nn,
    ''' so Index(sender) tells which field raised an event.
    ''' </summary>
    Dim m_TextBoxExt As ArrayControles(Of TextBox)
    Dim m_PercentTextBox As ArrayControles(Of TextBox)
    Dim m_IntegerTextBox As ArrayControles(Of TextBox)

    ''' <summary>
    ''' Key of the selected payment method, looked up from the combo text by CLAVE_FORMAPAGO; empty
    ''' when the record has none.
    ''' </summary>
    Private ClaveFormaPago As String
    ''' <summary>
    ''' VAT type stored as the combo's position, so loading sets SelectedIndex straight from it and
    ''' the combo order must match the stored values.
    ''' </summary>
    Private ClaveTipoIva As Integer

    ''' <summary>
    ''' Set while Limpiar_Pantalla resets the combos so their SelectedIndexChanged handlers neither
    ''' move focus nor overwrite the keys.
    ''' </summary>
    Private blnIgnora As Boolean
    Private blnHayCambios As Boolean
    ''' <summary>
    ''' True between btnNueva and a successful save; makes Grabar insert instead of update and turns
    ''' on the duplicate NIF check.
    ''' </summary>
    Private blnNuevoRegistro As Boolean
    ''' <summary>
    ''' Current supplier; replaced on each load or new save and set to Nothing after deletion.
    ''' </summary>
    Private cProveedor As clsProveedores
    Private lwItemActual As ListViewItem

    ''' <summary>
    ''' Must run after both arrays are built in Load; every box gets select-all on entry and Enter
    ''' handling, and the plain boxes also get the Leave checks.
    ''' </summary>
    Private Sub asignarEventos()
        Dim control As TextBox
        Dim Icontrol As TextBox

        For Each control In m_TextBoxExt
            AddHandler control.Enter, AddressOf TextBoxExt_Enter
            AddHandler control.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler control.Leave, AddressOf TextBoxExt_Leave
            AddHandler control.Enter, AddressOf control_Enter
        Next

        For Each Icontrol In m_IntegerTextBox
            AddHandler Icontrol.Enter, AddressOf ITextBoxExt_Enter
            AddHandler Icontrol.KeyPress, AddressOf ITextBoxExt_KeyPress
            AddHandler Icontrol.Enter, AddressOf Icontrol_Enter
        Next Icontrol
    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim control As Control = TryCast(sender, Control)
    End Sub

    Private Sub Icontrol_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim control As Control = TryCast(sender, Control)
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets typing replace the value instead of appending to it.
    ''' </summary>
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt.Item(Index).SelectAll()
    End Sub

    Private Sub ITextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = m_IntegerTextBox.Index(sender)
        m_IntegerTextBox.Item(Index).SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves through the form in a fixed order: boxes 0 to 10 advance one by one, 11 opens
    ''' the payment combo (whose own handlers lead on to the VAT combo and box 16), 12 to 14 and 16
    ''' to 19 advance, and 20 wraps back to box 12. For example Enter on box 5 focuses box 6.
    ''' </summary>
    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Integer = m_TextBoxExt.Index(sender)
        If e.KeyChar = Chr(13) Then

            Select Case Index
                Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                    m_TextBoxExt.Item(Index + 1).Focus()
                    m_TextBoxExt.Item(Index + 1).SelectAll()
                Case 11
                    cbFormasPago.Focus()
                    cbFormasPago.DroppedDown = True
                Case 12, 13, 14
                    m_TextBoxExt.Item(Index + 1).Focus()
                    m_TextBoxExt.Item(Index + 1).SelectAll()
                Case 16, 17, 18, 19
                    m_TextBoxExt.Item(Index + 1).Focus()
                    m_TextBoxExt.Item(Index + 1).SelectAll()
                Case 20
                    TextBoxExt_12.Focus()
                    TextBoxExt_12.SelectAll()
            End Select

            ' Marking the key handled stops the Enter character from reaching the box.
            e.Handled = True
        End If
    End Sub

    Private Sub ITextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Integer = m_IntegerTextBox.Index(sender)
        ' Enter is swallowed in the integer boxes without moving focus.
        If e.KeyChar = Chr(13) Then
            Dim intIndex As Integer = Index
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the code box loads that supplier; leaving the NIF box normalises it and warns about
    ''' duplicates. Errors are shown and not rethrown, so focus still moves on.
    ''' </summary>
    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = m_TextBoxExt.Index(sender)
        Try
            Select Case Index
                Case 0
                    ' Trimming first keeps a code made only of spaces from triggering a load.
                    TextBoxExt_00.Text = Trim(TextBoxExt_00.Text)

                    If TextBoxExt_00.Text <> "" Then
                        Leer_Proveedor(TextBoxExt_00.Text)
                    End If

                Case 1
                    ' Dashes and dots are stripped, so a NIF typed as 12.345.678-Z is stored and
                    ' compared as 12345678Z.
                    TextBoxExt_01.Text = Replace(TextBoxExt_01.Text, "-", "")
                    TextBoxExt_01.Text = Replace(TextBoxExt_01.Text, ".", "")
                    ' Only new records are checked; a non-empty result from PROVEEDOR_EXISTENTE is
                    ' shown as a warning without blocking the entry.
                    If blnNuevoRegistro = True Then
                        Dim strNif As String = PROVEEDOR_EXISTENTE(TextBoxExt_01.Text)
                        If strNif <> "" Then
                            MessageBox.Show("Nif/Cif existente -- " & strNif, "Nif/Cif duplicado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cbFormasPago_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbFormasPago.KeyPress
        'Identificar la tecla pulsada
        If e.KeyChar = Chr(13) Then
            cbTiposIva.Focus()
            cbTiposIva.DroppedDown = True
        End If
    End Sub

    Private Sub cbTiposIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbTiposIva.KeyPress
        'Identificar la tecla pulsada
        If e.KeyChar = Chr(13) Then
            TextBoxExt_16.Focus()
            TextBoxExt_16.SelectAll()
        End If
    End Sub

    Private Sub cbFormasPago_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFormasPago.SelectedIndexChanged
        ' SelectedItem is checked because a reset can leave no item selected; picking a method
        ' jumps to the VAT combo and stores its key.
        If Not blnIgnora AndAlso cbFormasPago.SelectedItem IsNot Nothing Then
            cbTiposIva.Focus()
            ClaveFormaPago = CLAVE_FORMAPAGO(cbFormasPago.SelectedItem.ToString)
        End If
    End Sub

    Private Sub Proveedores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form at the left edge, 75 pixels from the top of the desktop.
        Me.DesktopLocation = New Point(0, 75)
        Try
            ' The arrays are built here, once the designer controls exist, and the handlers are
            ' attached only after both arrays are ready.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            m_IntegerTextBox = New ArrayControles(Of TextBox)("IntegerTextBox", Me)
            asignarEventos()

            ' Combos are filled before any record can be loaded, since loading selects their items
            ' by name or position.
            CARGAR_CB_FORMASPAGO(cbFormasPago)
            CARGAR_CB_TIPOSIVA(cbTiposIva)
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cbTiposIva_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTiposIva.SelectedIndexChanged
        If Not blnIgnora Then
            TextBoxExt_16.Focus()
            TextBoxExt_16.SelectAll()
            ' The position itself is kept as the VAT key, matching how Leer_Proveedor restores it.
            ClaveTipoIva = cbTiposIva.SelectedIndex
        End If
    End Sub

    Private Sub btnNueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNueva.Click
        Try
            ' Clears first so no field of the previous supplier carries over, then proposes the
            ' next code.
            Limpiar_Pantalla()
            blnNuevoRegistro = True
            Leer_Parametros()
            ' The code box is editable only for new records; loading a supplier makes it
            ' read-only.
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
            ' Focus ends on the NIF box; the earlier focus on the code box only selects its
            ' proposed value.
            TextBoxExt_01.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Grabar()
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        Try

            ' Deletes only after confirmation; cProveedor must hold a loaded supplier at this
            ' point.
            If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                cProveedor.Eliminar()
                Limpiar_Pantalla()
                blnHayCambios = False
                ' Dropping the object means the next action needs a fresh load or a new record.
                cProveedor = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
    End Sub

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Cargar_Proveedores()
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        ' The save prompt appears only when there are changes and a code is present.
        If blnHayCambios = True Then
            If TextBoxExt_00.Text <> String.Empty Then
                ControlCambios()
            End If
        End If
        cProveedor = Nothing
        Me.Close()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            ' Switches to the first tab and lets pending messages run before loading, so the
            ' fields are visible while they fill.
            TabControlAdv1.SelectedIndex = 0
            Application.DoEvents()
            ' The first column of the row is the supplier code, as Cargar_Proveedores builds it.
            TextBoxExt_00.Text = ListView1.SelectedItems.Item(0).Text
            Leer_Proveedor(TextBoxExt_00.Text)
            Application.DoEvents()
            ' When the stock-entry button is visible, a click on a row also sends the supplier to
            ' the owner form and closes this one.
            If btnEntradaStock.Visible Then
                btnEntradaStock.PerformClick()
            End If
        Catch

        End Try
        ' A fresh load never counts as a change, even when an exception above was swallowed.
        blnHayCambios = False
    End Sub

    Private Sub ControlCambios()
        Dim Message As String = "Desea guardar los cambios?"
        Dim Title As String = "Datos modificados"
        Dim Buttons As MessageBoxButtons = MessageBoxButtons.YesNo
        ' Shows a Yes/No prompt; BtnSalir calls it only when there are pending changes.
        Dim Result As DialogResult = MessageBox.Show(Message, Title, Buttons)
        If (Result = Windows.Forms.DialogResult.Yes) Then
        End If
    End Sub

    ''' <summary>
    ''' New records get a fresh clsProveedores built for the code in box 0 with the new flag;
    ''' otherwise the object from the last load is updated in place. The field copy mirrors
    ''' Leer_Proveedor box for box.
    ''' </summary>
    Private Sub Grabar()
        Try

            If blnNuevoRegistro Then
                If Not IsNothing(cProveedor) Then
                    cProveedor = Nothing
                End If
                cProveedor = New clsProveedores(TextBoxExt_00.Text, True)
            End If

            With cProveedor

                .Nif = TextBoxExt_01.Text
                .Nombre = TextBoxExt_02.Text
                .Direccion = TextBoxExt_03.Text
                .Direccion2 = TextBoxExt_04.Text
                .CPostal = TextBoxExt_05.Text
                .Poblacion = TextBoxExt_06.Text
                .Provincia = TextBoxExt_07.Text
                .Mail = TextBoxExt_08.Text
                .Telefono1 = TextBoxExt_09.Text
                .Telefono2 = TextBoxExt_10.Text
                .Fax = TextBoxExt_11.Text

                ' Combo choices are saved from the stored keys, not from the combo text.
                .FormaPago = ClaveFormaPago
                .TipoIva = ClaveTipoIva

                .Entidad = TextBoxExt_12.Text
                .Agencia = TextBoxExt_13.Text
                .Digito = TextBoxExt_14.Text
                .Cuenta = TextBoxExt_15.Text

                .NombreContacto = TextBoxExt_16.Text
                .MailContacto = TextBoxExt_17.Text
                .Telefono1Contacto = TextBoxExt_18.Text
                .Telefono2Contacto = TextBoxExt_19.Text
                .FaxContacto1 = TextBoxExt_20.Text

                'Datos no visibles
                .CuentaContable = TextBoxExt_22.Text

                ' Insert or update is chosen by the flag set in btnNueva; both flags are cleared
                ' only if the save returns without an exception.
                If blnNuevoRegistro Then
                    .GrabarNuevo()
                Else
                    .Grabar()
                End If
                blnNuevoRegistro = False
                blnHayCambios = False
            End With


            ' After saving, the form resets to a blank new record with the next code, ready for
            ' another entry.
            btnNueva.PerformClick()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the supplier from the text in the code box, which both callers set first; when the
    ''' supplier does not exist nothing is filled, so the screen keeps its previous contents.
    ''' </summary>
    Private Sub Leer_Proveedor(ByVal Codigo As String)
        Try
            If Not IsNothing(cProveedor) Then
                cProveedor = Nothing
            End If

            cProveedor = New clsProveedores(TextBoxExt_00.Text, False)

            If cProveedor.ProveedorExistente Then
                TextBoxExt_01.Text = cProveedor.Nif
                TextBoxExt_02.Text = cProveedor.Nombre
                TextBoxExt_03.Text = cProveedor.Direccion
                TextBoxExt_04.Text = cProveedor.Direccion2
                TextBoxExt_05.Text = cProveedor.CPostal
                TextBoxExt_06.Text = cProveedor.Poblacion
                TextBoxExt_07.Text = cProveedor.Provincia
                TextBoxExt_08.Text = cProveedor.Mail
                TextBoxExt_09.Text = cProveedor.Telefono1
                TextBoxExt_10.Text = cProveedor.Telefono2
                TextBoxExt_11.Text = cProveedor.Fax

                'Forma de pago
                If IsNothing(cProveedor.NombreFormaPago) Then
                    ' A supplier without a payment name falls back to the first combo entry with
                    ' an empty key, after a warning.
                    MessageBox.Show("Forma de pago NO definida", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClaveFormaPago = ""
                    cbFormasPago.SelectedIndex = 0
                Else
                    ClaveFormaPago = cProveedor.FormaPago
                    ' The combo is matched by payment name; IndexOf gives -1 when the name is not
                    ' in the list, which leaves nothing selected.
                    cbFormasPago.SelectedIndex = cbFormasPago.Items.IndexOf(cProveedor.NombreFormaPago)
                End If

                ClaveTipoIva = cProveedor.TipoIva
                ' Setting SelectedIndex can fire the combo handlers, which move focus; focus is
                ' set again to the NIF box at the end.
                cbTiposIva.SelectedIndex = ClaveTipoIva

                'Datos bancarios
                TextBoxExt_12.Text = cProveedor.Entidad
                TextBoxExt_13.Text = cProveedor.Agencia
                TextBoxExt_14.Text = cProveedor.Digito
                TextBoxExt_15.Text = cProveedor.Cuenta

                'Contacto
                TextBoxExt_16.Text = cProveedor.NombreContacto
                TextBoxExt_17.Text = cProveedor.MailContacto
                TextBoxExt_18.Text = cProveedor.Telefono1Contacto
                TextBoxExt_19.Text = cProveedor.Telefono2Contacto
                TextBoxExt_20.Text = cProveedor.FaxContacto1

                TextBoxExt_22.Text = cProveedor.CuentaContable

                ' Locking the code box prevents editing the code of a loaded supplier.
                TextBoxExt_00.ReadOnly = True
                blnHayCambios = False
                blnNuevoRegistro = False

                TextBoxExt_01.Focus()
                TextBoxExt_01.SelectAll()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Proposes the code for a new supplier and its default accounting account.
    ''' </summary>
    Private Sub Leer_Parametros()
        'Establecer el valor de la clave del nuevo registro
        Dim Parametros As New clsParametros
        Dim campodb As DataRow
        Dim Tabla As DataSet
        Dim intNumero As Integer

        'Obtener el maximo
        Tabla = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
        ' MAX returns one row holding DBNull when the table is empty, hence the start at 1.
        campodb = Tabla.Tables(0).Rows(0)
        If IsDBNull(campodb.Item("MAXIMO")) Then
            intNumero = 1
        Else
            intNumero = campodb.Item("MAXIMO") + 1
        End If

        ' The parameter acts as a minimum: MAXIMO 41 gives 42, but with a minimum of 100 the code
        ' becomes 100, shown as 000100.
        If intNumero < Parametros.NumeroProveedor Then
            intNumero = Parametros.NumeroProveedor
        End If

        TextBoxExt_00.Text = Format(intNumero, "000000")
        Parametros = Nothing

        ' The account is 400 plus the last four code digits, so code 000100 gives 4000100.
        TextBoxExt_22.Text = "400" & Microsoft.VisualBasic.Right(TextBoxExt_00.Text, 4)

        TextBoxExt_01.Focus()
        TextBoxExt_01.SelectAll()

    End Sub

    ''' <summary>
    ''' The loop clears boxes 0 to 22, so the array must hold at least 23 boxes.
    ''' </summary>
    Private Sub Limpiar_Pantalla()
        Dim i As Integer

        For i = 0 To 22
            m_TextBoxExt(i).Text = ""
        Next i
        TextBoxExt_01.Text = ""

        ClaveFormaPago = ""
        ClaveTipoIva = 0
        ' The flag wraps the combo resets so their change handlers don't steal focus or overwrite
        ' the keys just cleared.
        blnIgnora = True
        cbFormasPago.SelectedIndex = 0
        cbTiposIva.SelectedIndex = 0
        blnHayCambios = False
        blnIgnora = False
    End Sub

    ''' <summary>
    ''' Builds a SELECT from the selector and field combos and refills the list view with code,
    ''' name, postal code, town and province for each row.
    ''' </summary>
    Friend Sub Cargar_Proveedores()
        Dim Selectorcampo As String = Nothing
        Dim lrDatosTabla As Object
        Dim lwNodo As ListViewItem
        Try
            ' Backslashes and single quotes are doubled so the text stays inside the SQL literal:
            ' O'Neil becomes O''Neil.
            Dim strBuscar As String = Replace(Replace(TextBoxExt_21.Text, "\", "\\"), "'", "''")

            If cbSelector.Text = "Contenga" Then

                ' Display names with accents map to column names; an unlisted field leaves
                ' Selectorcampo as Nothing.
                Select Case cbCampo.Text
                    Case "Nombre"
                        Selectorcampo = "Nombre"
                    Case "Dirección"
                        Selectorcampo = "Direccion"
                    Case "Población"
                        Selectorcampo = "Poblacion"
                    Case "Provincia"
                        Selectorcampo = "Provincia"
                End Select

                ' Contenga matches anywhere in the column (LIKE '%text%'), while Empiece matches
                ' only the start ('text%').
                sqlCadena = "SELECT * FROM tpv_proveedores WHERE " & Selectorcampo & " LIKE '%" & strBuscar & "%' ORDER BY Nombre"
            ElseIf cbSelector.Text = "Empiece" Then
                Select Case cbCampo.Text
                    Case "Nombre"
                        Selectorcampo = "Nombre"
                    Case "Dirección"
                        Selectorcampo = "Direccion"
                    Case "Población"
                        Selectorcampo = "Poblacion"
                    Case "Provincia"
                        Selectorcampo = "Provincia"
                End Select

                sqlCadena = "SELECT * FROM tpv_proveedores WHERE " & Selectorcampo & " LIKE '" & strBuscar & "%' ORDER BY Nombre"
            ElseIf cbSelector.Text = "Ver todos" Then
                sqlCadena = "SELECT * FROM tpv_proveedores ORDER BY NOMBRE"
            End If

            losDATOS = DATOS_TABLA(sqlCadena)
            ' The list is cleared only after the query returns, so a failing query leaves the
            ' previous results shown.
            ListView1.Items.Clear()

            For Each lrDatosTabla In losDATOS.Tables(0).Rows

                lwNodo = New ListViewItem
                ' The code goes in the first column, which ListView1_Click reads back.
                lwNodo = New ListViewItem(lrDatosTabla("Codigo").ToString())

                lwNodo.SubItems.Add(lrDatosTabla("Nombre").ToString())
                lwNodo.SubItems.Add(lrDatosTabla("CPostal").ToString())
                lwNodo.SubItems.Add(lrDatosTabla("Poblacion").ToString())
                lwNodo.SubItems.Add(lrDatosTabla("Provincia").ToString())

                ListView1.Items.Add(lwNodo)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Proposes the default account, 400 plus the last four code characters, only when the box is
    ''' empty and the code has at least four characters.
    ''' </summary>
    Private Sub TextBoxExt_22_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_22.GotFocus
        If Trim(TextBoxExt_22.Text) = "" Then
            If Len(TextBoxExt_00.Text) >= 4 Then
                TextBoxExt_22.Text = "400" & Microsoft.VisualBasic.Right(TextBoxExt_00.Text, 4)
            End If
        End If
    End Sub

    Private Sub btnEntradaStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntradaStock.Click
        ' Both code and name are required, since they are what the owner form receives.
        If TextBoxExt_00.Text = "" Or TextBoxExt_02.Text = "" Then
            MessageBox.Show("Seleccione proveedor", "Proveedor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The owner must be an EntradaAlbaranes form; the code and name go into its fields and
        ' focus moves to its next box before this form closes.
        CType(Me.Owner, EntradaAlbaranes).TextBoxExt_00.Text = TextBoxExt_00.Text
        CType(Me.Owner, EntradaAlbaranes).lblNombreProveedor.Text = TextBoxExt_02.Text
        CType(Me.Owner, EntradaAlbaranes).TextBoxExt_01.Focus()
        Me.Close()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
