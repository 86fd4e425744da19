' Clientes is a Windows Forms form for viewing, creating, editing and deleting a customer record
' held in cCliente. On load it wraps its text boxes in two ArrayControles collections, hooks
' keyboard handlers to them, fills the payment-method and VAT combos and selects their defaults.
' Enter moves focus along a fixed chain: text boxes, then cbFormasPago, cbTiposIva, the three
' integer boxes and back into the text boxes. Leaving the code box looks up a customer. Grabar
' copies every field into cCliente and saves it; blnNuevoRegistro decides between inserting and
' updating, and blnHayCambios and blnGrabadoOk carry state between the buttons.
Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

#Region "Metodos"

    ''' <summary>
    ''' Both collections must exist before this runs, so Clientes_Load builds them first. Only the
    ''' plain text boxes get a Leave handler, so only TextBoxExt_Leave can trigger a customer
    ''' lookup.
    ''' </summary>
    Private Sub asignarEventos()
        '   Eventos asociados al teclado para todos los controles de m_TextBoxExt y m_IntegerTextBox
        ' --- TEXTBOX ------------------------------------
        Dim ctl As TextBox
        For Each ctl In m_TextBoxExt
            AddHandler ctl.Enter, AddressOf TextBoxExt_Enter
            AddHandler ctl.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler ctl.Leave, AddressOf TextBoxExt_Leave
            AddHandler ctl.Enter, AddressOf control_Enter
        Next
        ' --- INTEGER TEXTBOX -----------------------------
        Dim ictl As TextBox
        For Each ictl In m_IntegerTextBox
            AddHandler ictl.Enter, AddressOf ITextBoxExt_Enter
            AddHandler ictl.KeyPress, AddressOf ITextBoxExt_KeyPress
            AddHandler ictl.Enter, AddressOf Icontrol_Enter
        Next
    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = TryCast(sender, Control)
    End Sub

    Private Sub Icontrol_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = TryCast(sender, Control)
    End Sub

    ''' <summary>
    ''' The control is found by its position in the collection, so an Enter from a control outside
    ''' m_TextBoxExt is not handled here.
    ''' </summary>
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim index = m_TextBoxExt.Index(sender)
        m_TextBoxExt(index).SelectAll()
    End Sub

    Private Sub ITextBoxExt_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim index = m_IntegerTextBox.Index(sender)
        m_IntegerTextBox(index).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        Dim index = m_TextBoxExt.Index(sender)

        ' Si se presiona intro (cambiemos al siguiente control TextBox)
        If (e.KeyChar = ControlChars.Cr) Then
            ' Enter moves to the next box in the collection. Index 11 hands off to the payment
            ' combo and opens its list. Index 20 jumps back to TextBoxExt_12. Indexes 15, 21 and
            ' 22 are not listed, so Enter there moves nothing but is still swallowed below.
            Select Case index
                Case 0, 1, 2, 3, 4,
                    5, 6, 7, 8, 9,
                    10, 12, 13, 14, 16,
                    17, 18, 19

                    m_TextBoxExt(index + 1).Focus()
                    m_TextBoxExt(index + 1).SelectAll()
                Case 11
                    cbFormasPago.Focus()
                    cbFormasPago.DroppedDown = True
                Case 20
                    TextBoxExt_12.Focus()
                    TextBoxExt_12.SelectAll()
            End Select
            ' Marking the key handled stops the carriage return from reaching the text box.
            e.Handled = True        ' anulamos e.KeyChar
        End If

    End Sub
    Private Sub ITextBoxExt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        Dim index = m_IntegerTextBox.Index(sender)

        ' Si se presiona intro (cambiemos al siguiente control TextBox)
        If (e.KeyChar = ControlChars.Cr) Then

            ' The last integer box (index 2) continues the chain at TextBoxExt_16, so the integer
            ' boxes sit between the combos and the contact fields.
            Select Case index
                Case 0, 1

                    m_IntegerTextBox(index + 1).Focus()
                    m_IntegerTextBox(index + 1).SelectAll()
                Case 2
                    TextBoxExt_16.Focus()
                    TextBoxExt_16.SelectAll()
            End Select

            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Only the customer-code box (index 0) does any work here. Any exception from the parse or the
    ''' lookup is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim index = m_TextBoxExt.Index(sender)
            Select Case index
                Case 0
                    TextBoxExt_00.Text = Trim(TextBoxExt_00.Text)
                    If IsNumeric(TextBoxExt_00.Text) Then
                        ' Numeric codes are zero-padded to six digits, for example "42" becomes
                        ' "000042", before the lookup. Text that IsNumeric accepts but
                        ' Integer.Parse rejects raises an exception, which the Catch reports.
                        TextBoxExt_00.Text = Format(Integer.Parse(TextBoxExt_00.Text), "000000")
                    End If
                    If TextBoxExt_00.Text <> "" Then
                        Leer_Cliente(TextBoxExt_00.Text)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cbFormasPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbFormasPago.KeyPress
        ' Si se presiona intro (cambiemos al siguiente control)
        If (e.KeyChar = ControlChars.Cr) Then
            cbTiposIva.Focus()
            cbTiposIva.DroppedDown = True
        End If
    End Sub

    Private Sub cbTiposIva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbTiposIva.KeyPress
        ' Si se presiona intro (cambiemos al siguiente control)
        If (e.KeyChar = ControlChars.Cr) Then
            IntegerTextBox_00.Focus()
            IntegerTextBox_00.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Unless blnIgnora is set, choosing a payment method moves focus to the VAT combo and stores
    ''' the method's key from CLAVE_FORMAPAGO for Grabar.
    ''' </summary>
    Private Sub cbFormasPago_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFormasPago.SelectedIndexChanged
        If Not blnIgnora AndAlso cbFormasPago.SelectedItem IsNot Nothing Then
            cbTiposIva.Focus()
            ClaveFormaPago = CLAVE_FORMAPAGO(cbFormasPago.SelectedItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' The order matters. The collections are built before the handlers are attached, and both
    ''' combos are filled before their defaults are selected.
    ''' </summary>
    Private Sub Clientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(0, 75)
        Try

            ' ArrayControles (clases para el control del teclado)
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            m_IntegerTextBox = New ArrayControles(Of TextBox)("IntegerTextBox", Me)

            ' asigna los eventos 'KeyPress' y 'Enter'
            asignarEventos()

            ' limpiar cb
            cbFormasPago.Items.Clear()
            cbTiposIva.Items.Clear()
            ' Carga las distintas formas de pago en su Combo: cbFormasPago
            CARGAR_CB_FORMASPAGO(cbFormasPago)
            CARGAR_CB_TIPOSIVA(cbTiposIva)

            ' Mostramos los diversos tipos de formas de pago
            cbFormasPago.SelectedIndex = cbFormasPago.Items.IndexOf("Contado")
            If cbFormasPago.SelectedIndex = -1 Then
                MessageBox.Show("No exite la forma de pago Contado", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Damos un valor a ClaveFormaPago segun la selección del cb
                ClaveFormaPago = CLAVE_FORMAPAGO(cbFormasPago.SelectedItem.ToString())
            End If
            ' The default VAT entry is matched by its exact display text. If no entry matches,
            ' SelectedIndex and therefore ClaveTipoIva are -1. ClaveTipoIva is the combo position,
            ' not a separate key.
            cbTiposIva.SelectedIndex = cbTiposIva.Items.IndexOf("% Iva : 21,00 - % R.E. : 0,00 ")
            ClaveTipoIva = cbTiposIva.SelectedIndex

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
            If FlagNuevo Then
                btn_Nuevo()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the VAT choice as the combo position and continues the Enter chain at the first
    ''' payment-day box.
    ''' </summary>
    Private Sub cbTiposIva_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTiposIva.SelectedIndexChanged
        If Not blnIgnora Then
            IntegerTextBox_00.Focus()
            IntegerTextBox_00.SelectAll()
            ClaveTipoIva = cbTiposIva.SelectedIndex
        End If
    End Sub

    Private Sub btnNueva_Click(sender As Object, e As EventArgs) Handles btnNueva.Click
        Try
            btn_Nuevo()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the screen for a new record. The code box is made editable and focus goes to the
    ''' first data field. Grabar also calls this through btnNueva.PerformClick after each successful
    ''' save.
    ''' </summary>
    Friend Sub btn_Nuevo()

        Limpiar_Pantalla()
        blnNuevoRegistro = True
        Leer_Parametros()
        TextBoxExt_00.ReadOnly = False

        TextBoxExt_01.Focus()
        TextBoxExt_01.SelectAll()

        ' TextBoxExt_17 is prefilled with nTienda; Grabar saves that box as MailContacto.
        TextBoxExt_17.Text = nTienda

    End Sub

    ''' <summary>
    ''' After a successful save opened with FlagNuevo, the owner form receives the new customer code
    ''' and this form closes. The cast requires Owner to be a Buscador_G.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Grabar()
        If FlagNuevo AndAlso blnGrabadoOk Then
            CType(Me.Owner, Buscador_G).Nuevo_ClienteVentas(CInt(cCliente.Codigo))
            FlagNuevo = False
            Me.Close()
        End If

    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Try

            If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                ' After deletion cCliente is Nothing, so a later Grabar that is not in new-record
                ' mode fails on its first property assignment and shows the error message.
                cCliente.Eliminar()
                Limpiar_Pantalla()
                blnHayCambios = False
                cCliente = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Cargar_Clientes()
    End Sub

    ''' <summary>
    ''' The save prompt appears only when there are pending changes and a code is present. The form
    ''' closes in every case.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        ' Control de cambios
        If blnHayCambios Then
            If TextBoxExt_00.Text <> String.Empty Then
                ControlCambios()
            End If
        End If

        cCliente = Nothing

        Me.Close()
    End Sub

    Private Sub btnObservaciones_Click(sender As Object, e As EventArgs) Handles btnObservaciones.Click

    End Sub

    '' Mostrar Registro
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Try
            TabControlAdv1.SelectedIndex = 0
            System.Windows.Forms.Application.DoEvents()
            ' With no selected item this throws and the empty Catch ignores it. blnHayCambios is
            ' reset only when the lookup completes.
            TextBoxExt_00.Text = ListView1.SelectedItems.Item(0).Text
            Leer_Cliente(TextBoxExt_00.Text)
            blnHayCambios = False
        Catch
        End Try
    End Sub

    Private Sub ControlCambios()
        ' Control de cambios
        Dim result As DialogResult
        Dim boton As MessageBoxButtons
        Dim titulo As String, mensaje As String
        mensaje = "Desea guardar los cambios?"
        titulo = "Datos modificados"
        boton = MessageBoxButtons.YesNo


        result = MessageBox.Show(mensaje, titulo, boton)

        If result = Windows.Forms.DialogResult.Yes Then
        End If
    End Sub

    ''' <summary>
    ''' blnGrabadoOk is cleared first so callers see False whenever any step throws. In new-record
    ''' mode a fresh clsClientes is built from the typed code; otherwise the object loaded earlier
    ''' is updated.
    ''' </summary>
    Private Sub Grabar()
        blnGrabadoOk = False
        Try
            If blnNuevoRegistro Then
                If Not IsNothing(cCliente) Then
                    cCliente = Nothing
                End If
                cCliente = New clsClientes(TextBoxExt_00.Text, True)
            End If

            ' A blank payment key is taken from the combo's current item. A VAT key of 0 is
            ' treated as unset and re-read from the combo position.
            If Trim(ClaveFormaPago) = "" Then ClaveFormaPago = CLAVE_FORMAPAGO(cbFormasPago.SelectedItem.ToString())
            If ClaveTipoIva = 0 Then ClaveTipoIva = cbTiposIva.SelectedIndex

            cCliente.Nif = TextBoxExt_01.Text
            cCliente.Nombre = TextBoxExt_02.Text
            cCliente.Direccion = TextBoxExt_03.Text
            cCliente.Direccion2 = TextBoxExt_04.Text
            cCliente.CPostal = TextBoxExt_05.Text
            cCliente.Poblacion = TextBoxExt_06.Text
            cCliente.Provincia = TextBoxExt_07.Text
            cCliente.Mail = TextBoxExt_08.Text
            cCliente.Telefono1 = TextBoxExt_09.Text
            cCliente.Telefono2 = TextBoxExt_10.Text
            cCliente.Fax = TextBoxExt_11.Text
            cCliente.FormaPago = ClaveFormaPago
            cCliente.TipoIva = ClaveTipoIva
            cCliente.DiaPago1 = Integer.Parse(IntegerTextBox_00.IntegerValue.ToString)
            cCliente.DiaPago2 = Integer.Parse(IntegerTextBox_01.IntegerValue.ToString)
            cCliente.DiaPago3 = Integer.Parse(IntegerTextBox_02.IntegerValue.ToString)
            ' A checked ckAgosto is stored as "N" and an unchecked one as "S". ckFE below stores
            ' the direct mapping.
            cCliente.VtosAgosto = IIf(ckAgosto.Checked, "N", "S").ToString  ' Texto en base al igual que la tabla 
            cCliente.Entidad = TextBoxExt_12.Text
            cCliente.Agencia = TextBoxExt_13.Text
            cCliente.Digito = TextBoxExt_14.Text
            cCliente.Cuenta = TextBoxExt_15.Text
            cCliente.FacturaMail = IIf(ckFE.Checked, "S", "N").ToString  ' Texto en base al igual que la tabla 
            cCliente.NombreContacto = TextBoxExt_16.Text
            cCliente.MailContacto = TextBoxExt_17.Text
            cCliente.Telefono1Contacto = TextBoxExt_18.Text
            cCliente.Telefono2Contacto = TextBoxExt_19.Text
            cCliente.FaxContacto1 = TextBoxExt_20.Text
            cCliente.CuentaContable = TextBoxExt_22.Text
            cCliente.EurosPuntos = CDbl(CurrencyTextBox_00.DecimalValue)

            ' GrabarNuevo inserts a new record and Grabar updates an existing one. The flag is
            ' reset only after the call succeeds, so a failed insert can be retried as an insert.
            If blnNuevoRegistro Then
                cCliente.GrabarNuevo()
            Else
                cCliente.Grabar()
            End If

            blnNuevoRegistro = False
            blnHayCambios = False
            blnGrabadoOk = True

            ' Clicking Nueva clears the screen and sets blnNuevoRegistro again, so after every
            ' successful save the form is ready for the next new customer.
            Me.btnNueva.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region


End Class
