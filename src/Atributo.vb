''' <summary>
''' Edits the attributes linked to one group: it lists them in ListView1, loads the selected one
''' into two text boxes, and saves, inserts or deletes it through clsAtributo plus direct commands
''' on tpv_atributos_enlace. Several fields carry state between the event handlers. TextChanged
''' raises blnHayCambios, and choosing another row, pressing New or leaving goes through
''' ControlCambios to offer a save first. blnNuevoRegistro decides whether Grabar inserts or
''' updates, and cAtributo holds the loaded record. Load must build m_TextBoxExt before the text-box
''' handlers run, because they look up the sender's position in it.
''' </summary>
Public Class Atributo

    '===> Array que contendrá los controles TextBox del formulario.
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    '===> Contendra el elemento actual del ListView (para saber en cada momento donde estamos).
    Private lwItemActual As ListViewItem
    '===> Si hay cambios en el registro.
    Private blnHayCambios As Boolean
    '=> sirve para decidir si es una modificación o una inserción
    Private blnNuevoRegistro As Boolean
    '=> Clase de Atributo
    Private cAtributo As clsAtributo
    '=> Longitud de CAtributos y almacen grupo
    Private gAtributo As Integer

    ''' <summary>
    ''' Attaches the same four handlers to each TextBox in m_TextBoxExt, so it needs the array
    ''' already built; calling it a second time would attach every handler twice.
    ''' </summary>
    Private Sub asignarEventos()

        Dim c As TextBox
        For Each c In m_TextBoxExt
            AddHandler c.Enter, AddressOf TextBoxExt_Enter
            AddHandler c.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler c.Leave, AddressOf TextBoxExt_Leave
            AddHandler c.Enter, AddressOf control_Enter
        Next

    End Sub

    Private Sub Atributo_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Me.DesktopLocation = New Point(5, 75)

        ' A failure while building the array or wiring the events is only shown in a message box,
        ' and the form still opens.
        Try
            '--> Creamos el ARRAY de controles de l formulario.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            '--> Añadimos los eventos manualmente
            '    para todos los controles TextBoxExt del formulario.
            asignarEventos()
            colorearListView(Me.ListView1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list in two steps: it first reads the attribute ids linked to group gAtributo,
    ''' then runs one query per id for its id and name. The parameter gAtributo hides the field of
    ''' the same name. The result is taken once, from the still-empty SQL variable, before any query
    ''' is built. Rows are appended without clearing the list, so a second call adds them again.
    ''' </summary>
    Friend Function CargarlvAtributo(Optional TipoDefecto As String = "", Optional gAtributo As Integer = 0) As String
        '++ Carga del ListView
        Dim SQL As String = ""
        CargarlvAtributo = SQL
        Dim losDatos As DataSet
        Dim Cliente As Object
        Dim losDatosCliente As DataSet
        Dim Registro As ListViewItem
        Dim Campo As Object
        Try
            losDatos = DATOS_TABLA("SELECT id_atributo FROM tpv_atributos_enlace WHERE id_atributos_grupos= " & gAtributo)
            ' When the group has no links, nothing is added and no sorter is set.
            If losDatos.Tables(0).Rows.Count <> 0 Then
                For Each Cliente In losDatos.Tables(0).Rows
                    SQL = "SELECT id, nombre FROM tpv_atributos WHERE id= " & Cliente(0)
                    losDatosCliente = DATOS_TABLA(SQL)
                    If losDatosCliente.Tables(0).Rows.Count <> 0 Then
                        For Each Campo In losDatosCliente.Tables(0).Rows
                            Registro = New ListViewItem
                            ' The item text holds the id and subitem 1 holds the name, which is
                            ' the order ListView1_Click passes them to Leer_Registro.
                            Registro = New ListViewItem(Campo(0).ToString)
                            Registro.SubItems.Add(Campo(1).ToString)
                            Me.ListView1.Items.Add(Registro)
                            ' State image 1 marks a row that is not current; the selection
                            ' handlers switch the current row to 0 and back.
                            Registro.StateImageIndex = 1
                        Next
                    End If
                Next
                ' Setting the sorter orders the rows by the name column once loading ends.
                Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    '-----------------------------------------------------------
    '==> Rutina que se produce al hacer click sobre el listView
    '----------------------------------------------------------
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            '=> Asignamos el elemento actual seleccionado.
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
            ' SelectedItems(0) above throws when nothing is selected; the catch then shows the
            ' message and nothing is loaded.
            If blnHayCambios Then
                ControlCambios()
            End If
            ResetCampos(Me)
            Leer_Registro(lwItemActual.Text, lwItemActual.SubItems(1).Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each click replaces the sorter with one for the clicked column, so there is no toggle
    ''' between ascending and descending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        '----------------------------------------------------------
        '==> Ordenamos las columnas del ListView al hacer click.
        ' no utilizamos el evento .Sorting pq. infravalora los campos numericos
        'pasando a text antes de hacer la ordenacion
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        ' The list is recoloured after the rows have been reordered.
        colorearListView(Me.ListView1)

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' The row being left goes back to state image 1 before the pointer moves.
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            ' The save prompt runs while lwItemActual still points at the old row, so an update
            ' made by Grabar is written to the row that was being edited.
            If blnHayCambios Then
                ControlCambios()
            End If
            ' Any change of selection leaves new-record mode, so the next save is an update.
            blnNuevoRegistro = False
            If Me.ListView1.SelectedItems.Count > 0 Then
                lwItemActual = Me.ListView1.SelectedItems(0)
                lwItemActual.StateImageIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grabar()
        ' If Grabar is reached in edit mode with no record loaded, cAtributo is Nothing and the
        ' resulting error is only shown as a message.
        Try
            '=> Si es nuevo
            If blnNuevoRegistro Then
                If Not IsNothing(cAtributo) Then cAtributo = Nothing
                cAtributo = New clsAtributo(TextBoxExt_00.Text, TextBoxExt_01.Text, True)
            End If
            If blnNuevoRegistro Then
                cAtributo.GrabarNuevo()
                ' The link row pairs the new id with the group number shown in lblGrupo. CInt
                ' throws on non-numeric text, and the catch then leaves both flags set.
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & CInt(TextBoxExt_00.Text) & ",id_atributos_grupos=" & CInt(lblGrupo.Text)
                dbCommand.ExecuteNonQuery()
            Else
                ' Only the name is updated, because the id box is read-only for existing records.
                cAtributo.Nombre = TextBoxExt_01.Text
                cAtributo.Grabar()
            End If

            If blnNuevoRegistro Then
                Dim lwItem As New ListViewItem
                lwItem = New ListViewItem(Me.TextBoxExt_00.Text)
                lwItem.SubItems.Add(Me.TextBoxExt_01.Text)
                ListView1.Items.Add(lwItem)
                lwItemActual = lwItem
            Else
                lwItemActual.SubItems(1).Text = TextBoxExt_01.Text
            End If
            ' Both flags are cleared only after success, so after an error ControlCambios asks
            ' again later.
            blnNuevoRegistro = False
            blnHayCambios = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '----------------------------------------------------
    '==> Al entrar en cualquier control del formulario.
    '----------------------------------------------------
    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim vcontrol As Control = TryCast(sender, Control)
    End Sub

    '----------------------------------------------------
    '==> Al entrar en cualquier TEXTBOX del formulario.
    '----------------------------------------------------
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selecting all text on entry lets typing replace the whole value.
        Dim vIndex As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt(vIndex).SelectAll()
    End Sub

    '--------------------------------------------------------------------------
    '==> Al Salir de cualquier control TEXTBOX del formulario presionando RETURN
    '--------------------------------------------------------------------------
    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim vIndex As Integer = m_TextBoxExt.Index(sender)
        ' Enter in the first box moves focus to the second. Marking the key handled keeps the box
        ' from processing the carriage return; in the second box Enter is swallowed without
        ' moving.
        If e.KeyChar = Chr(13) Then
            If vIndex = 0 Then
                m_TextBoxExt(1).Focus()
                m_TextBoxExt(1).SelectAll()
            End If
            e.Handled = True
        End If
    End Sub

    ' Si cambia algún campo
    Private Sub TextBoxExt_00_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        ' Programmatic assignments to either box also raise this event, so loading code must clear
        ' the flag afterwards.
        blnHayCambios = True
    End Sub

    '------------------------------------------------------------------------------
    '==> Al Salir de cualquier control TEXTBOX del formulario visualizando errores
    '------------------------------------------------------------------------------
    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim vIndex As Integer = m_TextBoxExt.Index(sender)
        Select Case vIndex
            Case 0
            Case 1
        End Select
    End Sub

    Private Sub ControlCambios()
        Dim strMensaje As String = "Desea guardar los cambios?"
        Dim strTitulo As String = "Datos modificados"
        Dim bntTipoBontones As MessageBoxButtons = MessageBoxButtons.YesNo
        Dim resultado As DialogResult

        resultado = MessageBox.Show(strMensaje, strTitulo, bntTipoBontones)
        ' Answering No only clears the flag; the edited text stays in the boxes until the next
        ' reset or load.
        If resultado = DialogResult.Yes Then
            Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    ''' <summary>
    ''' vId arrives as the list item's text converted to Integer, so a non-numeric id throws and is
    ''' shown.
    ''' </summary>
    Private Sub Leer_Registro(ByVal vId As Integer, vNom As String)

        Try
            If Not IsNothing(cAtributo) Then cAtributo = Nothing
            cAtributo = New clsAtributo(vId, vNom, False)

            TextBoxExt_00.Text = cAtributo.Id
            TextBoxExt_01.Text = cAtributo.Nombre
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()
            ' Filling the boxes above raised TextChanged, which set the flag; clearing it last
            ' keeps a freshly loaded record from counting as edited.
            blnHayCambios = False
            blnNuevoRegistro = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    '-------------------------------
    '==> Boton Nuevo
    '-------------------------------
    Private Sub btnNueva_Click(sender As System.Object, e As System.EventArgs) Handles btnNueva.Click
        Try
            ' Pending changes are offered for saving before new-record mode is set, so that save
            ' still uses the old mode and row.
            If blnHayCambios Then
                ControlCambios()
            End If
            ResetCampos(Me)
            blnNuevoRegistro = True
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()
            ' BUSCAR EL SIGUIENTE NUMERO
            losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
            Dim losCampos As DataRow = losDATOS.Tables(0).Rows(0)
            Dim numero As Integer
            ' MAX(id) is NULL on an empty table, giving 0 and a proposed id of 1; with a maximum
            ' of 41 the proposed id is 42.
            If IsDBNull(losCampos("MAXIMO")) = True Then
                numero = 0
            Else
                numero = losCampos("MAXIMO")
            End If
            ' Assigning the number raises TextChanged, so a new record counts as changed and
            ' leaving will prompt.
            TextBoxExt_00.Text = numero + 1
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '-------------------------------
    '==> Boton Guardar
    '-------------------------------
    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        ' Saves in the current mode without a prompt.
        Grabar()
    End Sub
    '-------------------------------
    '==> Boton Eliminar
    '-------------------------------
    Private Sub btnEliminar_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' Without a current row, or while a new record is being entered, there is nothing to
            ' delete, even after confirming.
            If lwItemActual Is Nothing OrElse blnNuevoRegistro Then Exit Sub
            Try
                ' cAtributo is cleared only after the link delete below has read its Id.
                cAtributo.Eliminar()   ' Eliminamos el registro
                lwItemActual.Remove()  ' Eliminamos el registro del listview
                ' The filter uses only id_atributo, so this removes the attribute's links to every
                ' group, not just the current one. The id comes from cAtributo, the record just
                ' deleted.
                dbCommand.CommandText = "DELETE FROM tpv_atributos_enlace WHERE id_atributo=" & cAtributo.Id
                dbCommand.ExecuteNonQuery()
                ' With both cleared, a later Save in edit mode fails inside Grabar's catch and is
                ' not written to the deleted record.
                lwItemActual = Nothing
                cAtributo = Nothing
                ResetCampos(Me)
                blnHayCambios = False

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    '-------------------------------
    '==> Boton SALIR
    '-------------------------------
    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        ' The prompt appears only when there are changes and the id box is not empty. The form
        ' closes whatever the answer, even when the save fails.
        If blnHayCambios Then If TextBoxExt_00.Text <> String.Empty Then ControlCambios()
        cAtributo = Nothing
        Me.Close()
    End Sub
End Class
