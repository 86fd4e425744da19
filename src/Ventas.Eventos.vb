' Wires up and handles the sales form's two arrays of input boxes. It covers product entry by
' barcode or reference, customer lookup by tax id or phone, payment entry that keeps a running
' balance in CurrencyTextBox_07 and closes the sale, and unit edits on the grid. asignarEventos
' must run before any of this works, because it attaches the shared handlers to every box in
' m_TextBoxExt and m_CurrencyTextBox. Each handler then picks its branch from the sender's index
' within its own array. The Enter handlers record the active box in FocoActivo, and the payment
' handlers share the balance that the TextChanged handler recomputes.
Imports MySql.Data.MySqlClient


Partial Public Class Ventas
    Inherits System.Windows.Forms.Form


#Region "ButtonAreaControl y su menú Contextual"

#End Region

#Region "Procedimientos Generales"

    ''' <summary>
    ''' Attaches the same handlers to every box in both arrays. AddHandler only adds, so a second
    ''' call would make each handler run twice per event. Each box gets two Enter handlers, and only
    ''' the currency boxes also get TextChanged, which drives the balance recalculation.
    ''' </summary>
    Private Sub asignarEventos()

        Dim obj As TextBox
        For Each obj In Me.m_TextBoxExt
            AddHandler obj.Enter, AddressOf Me.TextBoxExt_Enter
            AddHandler obj.KeyPress, AddressOf Me.TextBoxExt_KeyPress
            AddHandler obj.Leave, AddressOf Me.TextBoxExt_Leave
            AddHandler obj.Enter, AddressOf Me.control_Enter
        Next

        Dim obj1 As TextBox
        For Each obj1 In Me.m_CurrencyTextBox
            AddHandler obj1.Enter, AddressOf Me.CTextBoxExt_Enter
            AddHandler obj1.KeyPress, AddressOf Me.CTextBoxExt_KeyPress
            AddHandler obj1.Leave, AddressOf Me.cTextBoxExt_Leave
            AddHandler obj1.Enter, AddressOf Me.control_Enter
            AddHandler obj1.TextChanged, AddressOf Me.cTextBoxExt_TextChanged
        Next

    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrEnter As Control = TryCast(sender, Control)
    End Sub

    ''' <summary>
    ''' sender is late-bound here, so Tag is read without a cast. FocoActivo ends up holding the Tag
    ''' of whichever box, text or currency, was entered last.
    ''' </summary>
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        'Que es el control que tiene el foco
        FocoActivo = sender.tag
    End Sub

    ''' <summary>
    ''' Writes the same FocoActivo as TextBoxExt_Enter, so entering a currency box overwrites the
    ''' value left by a text box.
    ''' </summary>
    Private Sub CTextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        'Que es el control que tiene el foco
        FocoActivo = sender.tag
    End Sub

    ''' <summary>
    ''' A blank code does nothing. A code of "0" adds a temporary product without any lookup. Any
    ''' other code must pass the store check and then ES_ATTR_CORRECTO before the product and
    ''' combination ids derived from the code are added.
    ''' </summary>
    Friend Sub Barras_Keypress()
        If Trim(TextBoxExt_00.Text) = "" Then
            Exit Sub
        End If

        If Trim(TextBoxExt_00.Text) = "0" Then
            Anyadir_Prod_Temporal()
            Exit Sub
        End If

        ' The barcode goes in the second argument with an empty reference; the reference branch in
        ' TextBoxExt_KeyPress passes them the other way round.
        If EXISTE_EN_TIENDA(nTienda, TextBoxExt_00.Text, "") = False Then
            MessageBox.Show("Producto inexistente en tienda", "No encontrado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
            Exit Sub
        End If

        ' When ES_ATTR_CORRECTO returns False, this method adds nothing and shows no message of
        ' its own.
        If ES_ATTR_CORRECTO(TextBoxExt_00.Text, True) = True Then
            Anyadir_Articulo(ID_PRODUCTO(TextBoxExt_00.Text), ID_COMBINACION(TextBoxExt_00.Text), TextBoxExt_00.Text)
        End If

        ' Processes pending window messages so the grid and totals repaint before control returns
        ' to the key handler.
        Application.DoEvents()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            ' The index of the sender in m_TextBoxExt selects the action: 0 is barcode, 1 is
            ' reference and 3 is customer lookup. Other indexes do nothing on Enter but still get
            ' the character filter below.
            Dim i As Integer = Me.m_TextBoxExt.Index(sender)
            If (e.KeyChar = Chr(13)) Then
                Select Case i
                    Case 0
                        'Códigos de Barras
                        Barras_Keypress()

                    Case 1
                        'Referencia
                        If Trim(TextBoxExt_01.Text) = "" Then
                            Exit Sub
                        End If

                        If EXISTE_EN_TIENDA(nTienda, "", TextBoxExt_01.Text) = False Then
                            MessageBox.Show("Producto inexistente en tienda", "No encontrado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            TextBoxExt_01.Focus()
                            TextBoxExt_01.SelectAll()
                            Exit Sub
                        End If

                        '1.- obtener los datos posibles de cada referencia 
                        Dim DatosProducto = DATOS_TABLA("SELECT id, nombre, precio, temporada FROM tpv_productos WHERE referencia= '" & MySqlHelper.EscapeString(TextBoxExt_01.Text) & "'")

                        '2.- Si hay más de un producto con la misma referencia
                        If DatosProducto.Tables(0).Rows.Count > 1 Then
                            ListProds.Items.Clear()
                            'le preguntaremos que producto quiere 
                            For Each Fila In DatosProducto.Tables(0).Rows
                                '3.- se establece que el producto esté o no 'Disponible' para la venta 
                                Dim Datos = DATOS_TABLA("SELECT id FROM tpv_productos_tienda WHERE id= " & Fila("id"))
                                If Datos.Tables(0).Rows.Count > 0 Then
                                    Dim Elemento As New ListViewItem
                                    Elemento = New ListViewItem(Fila("id").ToString)
                                    Elemento.SubItems.Add("(" & Fila("temporada") & ") " & Fila("nombre"))
                                    Elemento.SubItems.Add(Format(Fila("precio"), Formato2))
                                    ListProds.Items.Add(Elemento)
                                End If
                            Next
                            ' With two or more available products, the selection panel opens and
                            ' the choice is left to the user. Otherwise the single listed product
                            ' is added directly by its id.
                            If ListProds.Items.Count > 1 Then
                                lblRef.Text = TextBoxExt_01.Text
                                PanelMultipleRef.Visible = True
                            Else
                                Anyadir_Articulo(CInt(ListProds.Items.Item(0).Text), 0, "")
                            End If

                        Else
                            ' One matching row, or none, goes straight through ID_PRODUCTO_REF
                            ' with -1 as the second argument.
                            Anyadir_Articulo(ID_PRODUCTO_REF(TextBoxExt_01.Text, -1), 0, "")
                        End If

                        DatosProducto = Nothing

                        Application.DoEvents()

                    ' The input is tried as a Nif first and then as either phone number. Only the
                    ' first matching row is used, so duplicate customers resolve to whichever row
                    ' the query returns first.
                    Case 3
                        'Buscar Cliente por DNI
                        Dim DatosCliente As New DataSet
                        DatosCliente = DATOS_TABLA("SELECT Codigo, Nombre FROM tpv_clientes WHERE Nif= '" & MySqlHelper.EscapeString(TextBoxExt_03.Text) & "'")

                        If DatosCliente.Tables(0).Rows.Count > 0 Then
                            Dim FilaCli As DataRow = DatosCliente.Tables(0).Rows(0)
                            lblCodCliente.Text = FilaCli("Codigo")
                            lblCliente.Text = FilaCli("Nombre")
                            Dim Puntos As Integer
                            Puntos = PUNTOS_CLIENTE(CInt(lblCodCliente.Text), EurosPuntos)
                            ' The label shows points times EurosPuntos. For example, if
                            ' PUNTOS_CLIENTE returns 150 and EurosPuntos is 0.05, it reads
                            ' "Acumulado: 7.5 €" formatted with Formato2.
                            lblPuntos.Text = "Acumulado: " & Format(Puntos * EurosPuntos, Formato2) & " €"

                            'Verificamos si tiene deudas pendientes
                            DatosCliente = DATOS_TABLA("SELECT id_cliente FROM tpv_pendientes WHERE id_cliente= " & FilaCli("Codigo"))
                            If DatosCliente.Tables(0).Rows.Count > 0 Then
                                MessageBox.Show("Este cliente tiene deudas pendientes", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                            TextBoxExt_03.Text = ""
                            TextBoxExt_00.Focus()
                        Else
                            'Lo intentamos con el primer teléfono o con el 2º
                            DatosCliente = DATOS_TABLA("SELECT Codigo, Nombre FROM tpv_clientes WHERE Telefono1= '" & MySqlHelper.EscapeString(TextBoxExt_03.Text) & "' OR Telefono2= '" & MySqlHelper.EscapeString(TextBoxExt_03.Text) & "'")
                            If DatosCliente.Tables(0).Rows.Count > 0 Then
                                Dim FilaCli As DataRow = DatosCliente.Tables(0).Rows(0)
                                lblCodCliente.Text = FilaCli("Codigo")
                                lblCliente.Text = FilaCli("Nombre")
                                Dim Puntos As Integer
                                Puntos = PUNTOS_CLIENTE(CInt(lblCodCliente.Text), EurosPuntos)
                                lblPuntos.Text = "Acumulado: " & Format(Puntos * EurosPuntos, Formato2) & " €"

                                'Verificamos si tiene deudas pendientes
                                DatosCliente = DATOS_TABLA("SELECT id_cliente FROM tpv_pendientes WHERE id_cliente= " & FilaCli("Codigo"))
                                If DatosCliente.Tables(0).Rows.Count > 0 Then
                                    MessageBox.Show("Este cliente tiene deudas pendientes", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                TextBoxExt_03.Text = ""
                                TextBoxExt_00.Focus()
                            Else
                                ' Leaving the text selected lets the user type a new value
                                ' straight over it.
                                MessageBox.Show("No se encuentran estos datos asociados a ningún cliente", "Cliente no encontrado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                TextBoxExt_03.SelectAll()
                            End If
                        End If


                    Case Else

                End Select
                ' Marks Enter as handled so the box does not process the key any further.
                e.Handled = True
            End If

            ' Runs for every key, not only Enter. A double quote (34), single quote (39) or dollar
            ' sign (36) is replaced by a null character and never reaches the box. The characters
            ' #, % and & (35, 37, 38) pass through unchanged.
            Select Case Asc(e.KeyChar)
                Case 34
                    e.KeyChar = ChrW(0)
                Case 39
                    e.KeyChar = ChrW(0)
                Case 36
                    e.KeyChar = ChrW(0)
                Case 35, 37, 38

                Case Else

            End Select

        Catch exception1 As Exception
            ' Any exception from the lookups or adds is shown as a message box, and the keypress
            ' ends there.
            MsgBox(exception1.Message)

        End Try

    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim i As Integer = Me.m_TextBoxExt.Index(sender)
            Select Case i
                Case 0

                Case Else

            End Select

        Catch exception1 As Exception
            MsgBox(exception1.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Enter in the payment boxes 2 to 4 moves focus to the next box. It then either proposes the
    ''' amount still owed there or finalizes the sale, depending on the balance in
    ''' CurrencyTextBox_07.
    ''' </summary>
    Private Sub CTextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim i As Integer
        i = Me.m_CurrencyTextBox.Index(sender)
        If (e.KeyChar = Chr(13)) Then
            Select Case i
                Case 0       'Nº Comensales, Barras, Referencia. Nada que hacer al pulsar RETURN

                Case 1       'Nombre Producto Temporal

                Case 2, 3, 4
                    '2-Efectivo, 3-Visa, 4-Amex

                    Me.m_CurrencyTextBox.Item(i + 1).Focus()    'Situamos el foco

                    ' The balance is negative while money is still owed. For example, a total of
                    ' 50 with 30 in cash gives -20, so 20 is written and selected in the next box.
                    If CurrencyTextBox_07.DecimalValue < 0 Then
                        'estamos pagando con tarjeta o devolución o permitimos que las tarj excedan
                        Me.m_CurrencyTextBox.Item(i + 1).Text = CurrencyTextBox_07.DecimalValue * -1
                        Me.m_CurrencyTextBox.Item(i + 1).SelectAll()

                    Else    'No hay restante
                        ' The Text is compared with 0 through implicit numeric conversion. A
                        ' non-negative total is a normal sale, and it is finalized only while
                        ' btnTicketNormal is enabled.
                        If CurrencyTextBox_00.Text >= 0 Then
                            'Venta Normal
                            If btnTicketNormal.Enabled = True Then
                                Finalizar_Venta("NORMAL")
                            End If

                        Else
                            'Devolución
                            If (CurrencyTextBox_02.DecimalValue + CurrencyTextBox_03.DecimalValue + CurrencyTextBox_04.DecimalValue + CurrencyTextBox_05.DecimalValue + CurrencyTextBox_06.DecimalValue) <= CurrencyTextBox_00.DecimalValue Then
                                'venta-devolución
                                If btnTicketNormal.Enabled = True Then
                                    Finalizar_Venta("NORMAL")
                                End If

                            Else
                                Me.m_CurrencyTextBox.Item(i + 1).Text = CurrencyTextBox_07.DecimalValue * -1

                            End If

                        End If

                    End If

                ' Writes the entered units into column 3 of the grid's current row. It then
                ' recomputes the totals and closes the units panel.
                Case 12
                    'Unidades DataGrid
                    Me.GridControl1.Item(Me.GridControl1.CurrentCell.RowIndex, 3).CellValue = CurrencyTextBox_12.DecimalValue
                    Calcular_Total()
                    PanelUnidades.Visible = False
            End Select

            ' Enter is marked handled for every currency box, including indexes with no action.
            e.Handled = True
        End If

    End Sub

    Private Sub cTextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim i As Integer = Me.m_CurrencyTextBox.Index(sender)
            Select Case i
                Case 0


            End Select
        Catch exception1 As Exception
            MsgBox(exception1.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Recomputes the balance as the negated difference between the total and the sum of boxes 2 to
    ''' 6. For example, a total of 80 with 50 cash and 40 Visa gives 10, a positive value meaning
    ''' overpayment. Changes to box 0 or to box 7 itself do not trigger this.
    ''' </summary>
    Private Sub cTextBoxExt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim i As Integer = Me.m_CurrencyTextBox.Index(sender)
            Select Case i
                Case 2, 3, 4, 5, 6
                    '2-Efectivo, 3-Visa, 4-Amex, 5-Otros Tarj, Otros Pag
                    '6-Otros Pag no computables, Devoluciones, 
                    CurrencyTextBox_07.DecimalValue = (-1) * (CurrencyTextBox_00.DecimalValue - (CurrencyTextBox_02.DecimalValue + CurrencyTextBox_03.DecimalValue + CurrencyTextBox_04.DecimalValue + CurrencyTextBox_05.DecimalValue + CurrencyTextBox_06.DecimalValue)) 'txtTotal

            End Select

        Catch exception1 As Exception
            MsgBox(exception1.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Stops Timer1 so its ticks no longer fire once the form is closing, and resets
    ''' TicketDePrestashop to 0.
    ''' </summary>
    Private Sub Ventas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        TicketDePrestashop = 0
    End Sub

#End Region

End Class
