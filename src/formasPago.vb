''' <summary>
''' A Windows Forms editor for payment-method records. A ListView lists the rows of tpv_formaspago,
''' and the fields below it show one record: its code, its description and twelve pairs of a
''' percentage and a day count. On load the form fills the list and reads the first row through
''' clsFormasPago into the fields; clicking a list item reads that item instead. cFormaPago and
''' lwItemActual track the record being edited, and blnNuevoRegistro decides whether Grabar inserts
''' or updates. blnHayCambios is raised by the TextChanged handlers and makes most navigation steps
''' offer to save through ControlCambios first.
''' </summary>
Public Class FormasPago

    'Para cada grupo de controles una coleccion
    Dim m_TextBoxExt As ArrayControles(Of TextBox)
    ''' <summary>
    ''' Twelve percentage boxes, paired by position with the twelve day boxes in m_IntegerTextBox;
    ''' position n of each collection holds the same instalment (Plazo n+1 and Dias n+1).
    ''' </summary>
    Dim m_PercentTextBox As ArrayControles(Of TextBox)
    Dim m_IntegerTextBox As ArrayControles(Of TextBox)
    ''' <summary>
    ''' The record object behind the fields. Leer_Registro creates it for an existing code, and
    ''' Grabar creates it for a new code. btnEliminar_Click deletes whatever record it holds at that
    ''' moment.
    ''' </summary>
    Dim cFormaPago As clsFormasPago
    ''' <summary>
    ''' The list row that matches the record on screen. Its StateImageIndex is 0 while it is current
    ''' and 1 once another row takes over. Grabar updates its description column, and deletion
    ''' removes it.
    ''' </summary>
    Dim lwItemActual As ListViewItem
    ''' <summary>
    ''' Set True by any TextChanged on the edited fields. It is cleared only by a successful Grabar,
    ''' by declining to save in ControlCambios, by Leer_Registro, by Load and by deletion.
    ''' </summary>
    Dim blnHayCambios As Boolean
    ''' <summary>
    ''' True between btnNueva_Click and the next successful Grabar or record read. While it is True,
    ''' Grabar builds a fresh clsFormasPago from the typed code and calls GrabarNuevo instead of
    ''' Grabar.
    ''' </summary>
    Dim blnNuevoRegistro As Boolean
    Dim ClaveFP As String  'Variable que sirve para recuperar la clave de la Forma de Pago recibida.


    ''' <summary>
    ''' Hooks the same three handlers onto every box of a group, so the Enter and KeyPress logic
    ''' lives once per group. The collections must be built before this runs, which FormasPago_Load
    ''' ensures.
    ''' </summary>
    Private Sub asignarEventos()
        'TextBoxExt: para los TextBox correspondientes a Texto
        For Each ctrl As TextBox In m_TextBoxExt
            AddHandler ctrl.Enter, AddressOf TextBoxExt_Enter
            AddHandler ctrl.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler ctrl.Enter, AddressOf control_Enter
        Next

        For Each ctrl As TextBox In m_PercentTextBox
            AddHandler ctrl.Enter, AddressOf PTextBoxExt_Enter
            AddHandler ctrl.KeyPress, AddressOf PTextBoxExt_KeyPress
            AddHandler ctrl.Enter, AddressOf Pcontrol_Enter
        Next
        For Each ctrl As TextBox In m_IntegerTextBox
            AddHandler ctrl.Enter, AddressOf ITextBoxExt_Enter
            AddHandler ctrl.KeyPress, AddressOf ITextBoxExt_KeyPress
            AddHandler ctrl.Enter, AddressOf Icontrol_Enter
        Next

    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As Control = TryCast(sender, Control)
    End Sub

    Private Sub Pcontrol_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As Control = TryCast(sender, Control)
    End Sub

    Private Sub Icontrol_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As Control = TryCast(sender, Control)
    End Sub

    ''' <summary>
    ''' Selects the whole text on entry, so typing replaces the old value. The box is found again
    ''' through its position in the collection rather than by casting sender.
    ''' </summary>
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indiceColección As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt(indiceColección).SelectAll()
    End Sub

    Private Sub PTextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indiceColección As Integer = m_PercentTextBox.Index(sender)
        m_PercentTextBox(indiceColección).SelectAll()
    End Sub

    Private Sub ITextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indiceColección As Integer = m_IntegerTextBox.Index(sender)
        m_IntegerTextBox(indiceColección).SelectAll()
    End Sub

    'Excepciones
    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The position decides where Return sends focus: code (0) goes to description (1), and
        ' description goes to the first percentage box.
        Dim indiceColección As Integer = m_TextBoxExt.Index(sender)
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            Select Case indiceColección
                Case 0
                    m_TextBoxExt(indiceColección + 1).Focus()
                    m_TextBoxExt(indiceColección + 1).SelectAll()

                Case 1
                    m_PercentTextBox(0).Focus()
                    m_PercentTextBox(0).SelectAll()

            End Select
            ' Marking Return as handled keeps the keystroke from reaching the box itself.
            e.Handled = True
        End If
    End Sub

    Private Sub PTextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim indiceColección As Integer = m_PercentTextBox.Index(sender)
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            ' Return in a percentage box moves to the day box at the same position, e.g.
            ' PercentTextBox_05 to IntegerTextBox_05.
            If indiceColección <= 12 Then
                m_IntegerTextBox(indiceColección).Focus()
                m_IntegerTextBox(indiceColección).SelectAll()
            End If

            e.Handled = True
        End If
    End Sub

    Private Sub ITextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim indiceColección As Integer = m_IntegerTextBox.Index(sender)
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            ' Return in a day box moves to the next percentage box, e.g. index 3 goes to
            ' PercentTextBox_04. Index 11, the last pair, wraps around to PercentTextBox_00.
            If indiceColección < 11 Then
                m_PercentTextBox(indiceColección + 1).Focus()
                m_PercentTextBox(indiceColección + 1).SelectAll()
            Else
                m_PercentTextBox(0).Focus()
                m_PercentTextBox(0).SelectAll()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any edit of code or description marks the record as modified. Programmatic assignments in
    ''' Limpiar_Campos and Leer_Registro also fire this handler, which is why Leer_Registro clears
    ''' the flag at its end.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub PercentTextBox1_00_TextChanged(sender As System.Object, e As System.EventArgs) Handles PercentTextBox_09.TextChanged, PercentTextBox_08.TextChanged, PercentTextBox_07.TextChanged, PercentTextBox_06.TextChanged, PercentTextBox_05.TextChanged, PercentTextBox_04.TextChanged, PercentTextBox_03.TextChanged, PercentTextBox_02.TextChanged, PercentTextBox_01.TextChanged, PercentTextBox_00.TextChanged, PercentTextBox_11.TextChanged, PercentTextBox_10.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub IntegerTextBox_00_TextChanged(sender As System.Object, e As System.EventArgs) Handles IntegerTextBox_09.TextChanged, IntegerTextBox_08.TextChanged, IntegerTextBox_07.TextChanged, IntegerTextBox_06.TextChanged, IntegerTextBox_05.TextChanged, IntegerTextBox_04.TextChanged, IntegerTextBox_03.TextChanged, IntegerTextBox_02.TextChanged, IntegerTextBox_01.TextChanged, IntegerTextBox_00.TextChanged, IntegerTextBox_11.TextChanged, IntegerTextBox_10.TextChanged
        blnHayCambios = True
    End Sub

    ''' <summary>
    ''' Order matters here: the collections are built before the handlers are attached, and the list
    ''' is filled before the default record is read. The form is placed at a fixed desktop position
    ''' of x 0 and y 75.
    ''' </summary>
    Private Sub FormasPago_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim FormaPagoDefecto As String
        DesktopLocation = New Point(0, 75)

        Try
            'Para cada grupo de controles una coleccion
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            m_PercentTextBox = New ArrayControles(Of TextBox)("PercentTextBox", Me)
            m_IntegerTextBox = New ArrayControles(Of TextBox)("IntegerTextBox", Me)

            'Asignación de eventos
            Call asignarEventos()
            'Establecer el foco inicial.
            m_TextBoxExt(0).Focus()
            m_TextBoxExt(0).SelectAll()
            ' Clears any flag raised while the form was being set up. Leer_Registro clears it
            ' again after filling the fields.
            blnHayCambios = False

            'Cargar el listview y seleccionar el registro recibido Formadepago , si se recibe uno
            FormaPagoDefecto = CargarlvFormasPago()

            ' CargarlvFormasPago returns an empty string when the table has no rows; in that case
            ' no record is read and the fields stay blank.
            If FormaPagoDefecto.Trim.Length > 0 Then
                Call Leer_Registro(FormaPagoDefecto)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save pending edits first, then blanks the fields and switches to insert mode. The
    ''' code box becomes editable only here, because Leer_Registro locks it for existing records.
    ''' </summary>
    Private Sub btnNueva_Click(sender As System.Object, e As System.EventArgs) Handles btnNueva.Click
        'Para crear uno nuevo
        Try
            If blnHayCambios Then
                Call ControlCambios()
            End If
            ClaveFP = ""
            Call Limpiar_Campos()
            ' The blanking above may have raised blnHayCambios through TextChanged, so leaving New
            ' right away can trigger the save prompt.
            blnNuevoRegistro = True
            'Corregido 20001011 
            TextBoxExt_00.ReadOnly = False
            'Cursor a Textbox_00
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Recolours the list after saving, because Grabar may have appended a new row.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        Call Grabar()
        'Ponemos colores alternos en la lista
        Call colorearListView(ListView1)
    End Sub

    ''' <summary>
    ''' Needs a current list row; without one, nothing is deleted even after the user confirms.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminar.Click
        ' Elimina el registro de Forma de Pago mostrado
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "LORVEVIK", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then
            If lwItemActual Is Nothing Then
                Exit Sub
            End If

            Try
                ' The database delete runs first. The list row and the fields are cleared only if
                ' it does not throw, so a failed delete leaves the screen unchanged apart from the
                ' message box.
                Call cFormaPago.Eliminar()
                Call lwItemActual.Remove()
                Call Limpiar_Campos()
                ClaveFP = ""
                blnHayCambios = False
                Call colorearListView(ListView1)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks about unsaved edits only when the code box is not empty. A blank code closes the form
    ''' without prompting.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        ' Salir del Formulario.
        If blnHayCambios Then
            If TextBoxExt_00.Text <> String.Empty Then
                Call ControlCambios()
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' The first selected item becomes current and is marked with state image 0. Any pending edits
    ''' are offered for saving before its record replaces the fields.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        'Nos está haciendo click en un item del ListView
        Try
            'Obtener el item seleccionado
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0

            ' ControlCambios may call Grabar at this point, and Grabar writes the description into
            ' lwItemActual, which already refers to the clicked row.
            If blnHayCambios Then
                Call ControlCambios()
            End If

            ClaveFP = ""
            'Asigna los campos.
            Call Limpiar_Campos()
            Call Leer_Registro(lwItemActual.Text)


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the previous row to state image 1, offers to save, and then makes the newly selected
    ''' row current. Any exception, such as when nothing is selected yet, is caught and ignored.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        'Purgar el que estaba antes 
        Try
            lwItemActual.StateImageIndex = 1
            If blnHayCambios Then
                Call ControlCambios()
            End If

            'Obtiene el nuevo item Actual.
            blnNuevoRegistro = False
            lwItemActual = ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds one list row per table row, with column 0 as the code and column 1 as the description.
    ''' Returns fpDefecto if one is passed; otherwise it returns the first row's code and makes that
    ''' row current. With no rows it returns an empty string. For example, with rows A and B and no
    ''' argument, it returns "A" and lwItemActual is A's item.
    ''' </summary>
    Private Function CargarlvFormasPago(Optional ByVal fpDefecto As String = "") As String
        'cargar el ListView con las formas de pago del Sistema
        'Option fpDefecto is the value that we need to load lvFormaspago.
        CargarlvFormasPago = ""
        Dim row As Object
        Dim El_ListItem As ListViewItem
        Try
            ' The query result is kept in the shared Mod_Variables.losDATOS, so anything else
            ' reading that variable sees this table afterwards.
            Mod_Variables.losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("select * FROM tpv_formaspago")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each row In losDATOS.Tables(0).Rows
                    El_ListItem = New ListViewItem
                    El_ListItem = New ListViewItem(row(0).ToString)
                    El_ListItem.SubItems.Add(row(1).ToString)
                    Me.ListView1.Items.Add(El_ListItem)
                    El_ListItem.StateImageIndex = 1
                    ' Only the first row passes this test, because fpDefecto is filled from it;
                    ' later rows keep the first code.
                    If fpDefecto.Length = 0 Then
                        fpDefecto = row(0).ToString
                        lwItemActual = El_ListItem
                    End If
                    CargarlvFormasPago = fpDefecto
                Next
                Call colorearListView(ListView1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Resets every field to empty or zero. The first Text assignments raise TextChanged and so set
    ''' blnHayCambios.
    ''' </summary>
    Private Sub Limpiar_Campos()
        TextBoxExt_00.Text = ""
        TextBoxExt_01.Text = ""
        PercentTextBox_00.PercentValue = 0
        PercentTextBox_01.PercentValue = 0
        PercentTextBox_02.PercentValue = 0
        PercentTextBox_03.PercentValue = 0
        PercentTextBox_04.PercentValue = 0
        PercentTextBox_05.PercentValue = 0
        PercentTextBox_06.PercentValue = 0
        PercentTextBox_07.PercentValue = 0
        PercentTextBox_08.PercentValue = 0
        PercentTextBox_09.PercentValue = 0
        PercentTextBox_10.PercentValue = 0
        PercentTextBox_11.PercentValue = 0
        IntegerTextBox_00.IntegerValue = 0
        IntegerTextBox_01.IntegerValue = 0
        IntegerTextBox_02.IntegerValue = 0
        IntegerTextBox_03.IntegerValue = 0
        IntegerTextBox_04.IntegerValue = 0
        IntegerTextBox_05.IntegerValue = 0
        IntegerTextBox_06.IntegerValue = 0
        IntegerTextBox_07.IntegerValue = 0
        IntegerTextBox_08.IntegerValue = 0
        IntegerTextBox_09.IntegerValue = 0
        IntegerTextBox_10.IntegerValue = 0
        IntegerTextBox_11.IntegerValue = 0
    End Sub

    ''' <summary>
    ''' Copies every field into cFormaPago and then inserts or updates the record, depending on
    ''' blnNuevoRegistro. Finally it mirrors the result in the list: a new row for an insert, or the
    ''' description column of lwItemActual for an update. On any exception it shows a message box,
    ''' and both flags keep their values.
    ''' </summary>
    Private Sub Grabar()

        Try
            ' For an existing record, cFormaPago is the object Leer_Registro loaded, so the code
            ' cannot change here; only a new record takes its code from TextBoxExt_00.
            If blnNuevoRegistro Then
                If Not IsNothing(cFormaPago) Then
                    cFormaPago = Nothing
                End If
                cFormaPago = New clsFormasPago(Me.TextBoxExt_00.Text, True)
            End If

            cFormaPago.Descripcion = Me.TextBoxExt_01.Text
            cFormaPago.Plazo1 = PercentTextBox_00.PercentValue
            cFormaPago.Plazo2 = PercentTextBox_01.PercentValue
            cFormaPago.Plazo3 = PercentTextBox_02.PercentValue
            cFormaPago.Plazo4 = PercentTextBox_03.PercentValue
            cFormaPago.Plazo5 = PercentTextBox_04.PercentValue
            cFormaPago.Plazo6 = PercentTextBox_05.PercentValue
            cFormaPago.Plazo7 = PercentTextBox_06.PercentValue
            cFormaPago.Plazo8 = PercentTextBox_07.PercentValue
            cFormaPago.Plazo9 = PercentTextBox_08.PercentValue
            cFormaPago.Plazo10 = PercentTextBox_09.PercentValue
            cFormaPago.Plazo11 = PercentTextBox_10.PercentValue
            cFormaPago.Plazo12 = PercentTextBox_11.PercentValue
            ' Each day count is converted to text and parsed back into an Integer before it is
            ' assigned.
            cFormaPago.Dias1 = Integer.Parse(IntegerTextBox_00.IntegerValue.ToString())
            cFormaPago.Dias2 = Integer.Parse(IntegerTextBox_01.IntegerValue.ToString())
            cFormaPago.Dias3 = Integer.Parse(IntegerTextBox_02.IntegerValue.ToString())
            cFormaPago.Dias4 = Integer.Parse(IntegerTextBox_03.IntegerValue.ToString())
            cFormaPago.Dias5 = Integer.Parse(IntegerTextBox_04.IntegerValue.ToString())
            cFormaPago.Dias6 = Integer.Parse(IntegerTextBox_05.IntegerValue.ToString())
            cFormaPago.Dias7 = Integer.Parse(IntegerTextBox_06.IntegerValue.ToString())
            cFormaPago.Dias8 = Integer.Parse(IntegerTextBox_07.IntegerValue.ToString())
            cFormaPago.Dias9 = Integer.Parse(IntegerTextBox_08.IntegerValue.ToString())
            cFormaPago.Dias10 = Integer.Parse(IntegerTextBox_09.IntegerValue.ToString())
            cFormaPago.Dias11 = Integer.Parse(IntegerTextBox_10.IntegerValue.ToString())
            cFormaPago.Dias12 = Integer.Parse(IntegerTextBox_11.IntegerValue.ToString())

            If blnNuevoRegistro Then
                cFormaPago.GrabarNuevo()
            Else
                cFormaPago.Grabar()
            End If

            Dim El_ListItem As ListViewItem
            ' A new row is added to the list and lwItemActual is moved to it. cFormaPago now
            ' holds the new term, so the next save updates it.
            If blnNuevoRegistro Then
                El_ListItem = New ListViewItem
                El_ListItem = New ListViewItem(Me.TextBoxExt_00.Text)
                El_ListItem.SubItems.Add(Me.TextBoxExt_01.Text)
                Call Me.ListView1.Items.Add(El_ListItem)
                lwItemActual = El_ListItem
            Else
                'Actualizar los datos en el listview
                lwItemActual.SubItems(1).Text = Me.TextBoxExt_01.Text
            End If
            ' After a successful save the record counts as existing and unchanged, so the next
            ' save updates it.
            blnNuevoRegistro = False
            blnHayCambios = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether to save. Yes runs Grabar, which clears blnHayCambios only if the save succeeds.
    ''' No discards the pending flag without restoring the field values.
    ''' </summary>
    Private Sub ControlCambios()
        Dim Mensaje As String = "Desea guardar los cambios?"
        Dim Titulo As String = "Datos modificados"
        Dim Botones As MessageBoxButtons = MessageBoxButtons.YesNo

        Dim respuesta As DialogResult = MessageBox.Show(Mensaje, Titulo, Botones)

        If respuesta = System.Windows.Forms.DialogResult.Yes Then
            Call Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    ''' <summary>
    ''' Replaces cFormaPago with the record for Codigo and copies all of its values into the fields.
    ''' The code box is locked, because an existing record is saved through Grabar, which keeps the
    ''' original code.
    ''' </summary>
    Private Sub Leer_Registro(ByVal Codigo As String)
        Try
            'Crear un nuevo objeto de Forma de Pago
            If Not IsNothing(cFormaPago) Then
                cFormaPago = Nothing
            End If
            ' The False argument selects an existing record; Grabar passes True for a new one.
            cFormaPago = New clsFormasPago(Codigo, False)

            Me.TextBoxExt_00.Text = cFormaPago.Clave
            Me.TextBoxExt_01.Text = cFormaPago.Descripcion
            PercentTextBox_00.PercentValue = cFormaPago.Plazo1
            PercentTextBox_01.PercentValue = cFormaPago.Plazo2
            PercentTextBox_02.PercentValue = cFormaPago.Plazo3
            PercentTextBox_03.PercentValue = cFormaPago.Plazo4
            PercentTextBox_04.PercentValue = cFormaPago.Plazo5
            PercentTextBox_05.PercentValue = cFormaPago.Plazo6
            PercentTextBox_06.PercentValue = cFormaPago.Plazo7
            PercentTextBox_07.PercentValue = cFormaPago.Plazo8
            PercentTextBox_08.PercentValue = cFormaPago.Plazo9
            PercentTextBox_09.PercentValue = cFormaPago.Plazo10
            PercentTextBox_10.PercentValue = cFormaPago.Plazo11
            PercentTextBox_11.PercentValue = cFormaPago.Plazo12

            IntegerTextBox_00.IntegerValue = cFormaPago.Dias1
            IntegerTextBox_01.IntegerValue = cFormaPago.Dias2
            IntegerTextBox_02.IntegerValue = cFormaPago.Dias3
            IntegerTextBox_03.IntegerValue = cFormaPago.Dias4
            IntegerTextBox_04.IntegerValue = cFormaPago.Dias5
            IntegerTextBox_05.IntegerValue = cFormaPago.Dias6
            IntegerTextBox_06.IntegerValue = cFormaPago.Dias7
            IntegerTextBox_07.IntegerValue = cFormaPago.Dias8
            IntegerTextBox_08.IntegerValue = cFormaPago.Dias9
            IntegerTextBox_09.IntegerValue = cFormaPago.Dias10
            IntegerTextBox_10.IntegerValue = cFormaPago.Dias11
            IntegerTextBox_11.IntegerValue = cFormaPago.Dias12

            'Corregido 20001011 
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()
            ' Both flags are reset only after the fields are filled, because each assignment above
            ' raises TextChanged and sets blnHayCambios.
            blnHayCambios = False
            blnNuevoRegistro = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
