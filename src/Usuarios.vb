Imports System.Data
Imports MySql.Data.Types
Imports MySql.Data.MySqlClient


''' <summary>
''' Form that maintains the rows of tpv_usuarios. The list shows each user's name and type, and one
''' record at a time is edited through TextBoxExt_00 (name), TextBoxExt_01 (password) and cbTipo
''' (type).
''' </summary>
Public Class Usuarios

    '**************
    ' Variables basicas
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    ''' <summary>
    ''' Row of the record currently loaded. Grabar rewrites its texts after an edit and btnEliminar
    ''' removes it; it is Nothing after a delete.
    ''' </summary>
    Private lwItemActual As ListViewItem
    ''' <summary>
    ''' Set by any text change in the two boxes and cleared after a load, save, discard or delete.
    ''' While it is true, changing record, starting a new one or leaving the form first goes through
    ''' ControlCambios.
    ''' </summary>
    Private blnHayCambios As Boolean
    ''' <summary>
    ''' True from btnNueva until a successful save. It chooses GrabarNuevo over Grabar, decides
    ''' whether a list row is added, and blocks deleting.
    ''' </summary>
    Private blnNuevoRegistro As Boolean

    ' Variables especificas
    Private cUsuario As clsUsuarios

    ''**************
    Private Sub asignarEventos()
        ' Needs m_TextBoxExt filled first, as Load does. Each box gets four handlers, two of them
        ' on Enter.
        For Each c As Control In m_TextBoxExt
            AddHandler CType(c, TextBox).Enter, AddressOf Me.TextBoxExt_Enter
            AddHandler CType(c, TextBox).KeyPress, AddressOf Me.TextBoxExt_KeyPress
            AddHandler CType(c, TextBox).Leave, AddressOf Me.TextBoxExt_Leave
            AddHandler CType(c, TextBox).Enter, AddressOf Me.control_Enter
        Next c
    End Sub

    Private Sub Usuarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(5, 75)

        Try
            ' The index order this collection gives is what TextBoxExt_KeyPress relies on to move
            ' from box 0 to box 1.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            asignarEventos()

            Call CargarlvUsuarios()

            ' Start with no type chosen, so Grabar refuses to save until the user picks one.
            cbTipo.SelectedIndex = -1
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function CargarlvUsuarios(Optional ByVal TipoDefecto As String = "") As String
        Dim res As String = ""
        Dim ds As DataSet
        Dim lwItem As ListViewItem

        Try
            ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT nombre,tipo FROM tpv_usuarios ORDER BY nombre")
            If ds.Tables(0).Rows.Count > 0 Then
                For Each row In ds.Tables(0).Rows
                    lwItem = New ListViewItem
                    lwItem = New ListViewItem(row(0).ToString)
                    ' The stored tipo number is used as a position in cbTipo, so tipo 2 shows the
                    ' third combo entry. Grabar stores SelectedIndex the same way, so the combo
                    ' item order must match the stored values. A tipo outside the combo's range
                    ' throws; the catch keeps the rows added so far.
                    lwItem.SubItems.Add(cbTipo.Items(CInt(row(1).ToString)))
                    ListView1.Items.Add(lwItem)
                    ' State image 1 marks rows that are not current; 0 marks the current one.
                    lwItem.StateImageIndex = 1
                Next
                Call colorearListView(ListView1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return res
    End Function


#Region "Eventos ListView Registros para Mantenimientos"

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.Click
        Try
            ' SelectedItems(0) throws when the click leaves nothing selected, and the catch shows
            ' the message.
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
            ' Pending edits are offered for saving before ResetCampos clears the fields.
            If blnHayCambios Then ControlCambios()
            ResetCampos(Me)
            ' The record is looked up by name only; the id argument is 0.
            Call Leer_Registro(0, lwItemActual.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorts ascending on the clicked column, then recolours because the row order changed.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(Me.ListView1)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' Clears the previous row's marker before switching.
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            ' When the selection becomes empty, SelectedItems(0) throws and the catch swallows it,
            ' so lwItemActual keeps pointing at the old row.
            If blnHayCambios Then Call ControlCambios()
            blnNuevoRegistro = False
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grabar()
        Try
            ' Without a type, saving stops here with nothing written and the flags unchanged.
            If cbTipo.SelectedIndex < 0 Then
                MsgBox("Seleccione un tipo de usuario")
                Exit Sub
            End If
            If blnNuevoRegistro Then
                If Not IsNothing(cUsuario) Then
                    cUsuario = Nothing
                End If
                ' A new record gets a fresh clsUsuarios built with True as its third argument,
                ' whereas Leer_Registro passes False.
                cUsuario = New clsUsuarios(0, TextBoxExt_00.Text, True)
            End If

            cUsuario.Nombre = TextBoxExt_00.Text
            cUsuario.Password = TextBoxExt_01.Text
            ' The type is stored as the combo position, the same mapping CargarlvUsuarios reads
            ' back.
            cUsuario.Tipo = cbTipo.SelectedIndex

            If blnNuevoRegistro Then
                cUsuario.GrabarNuevo()
            Else
                cUsuario.Grabar()
            End If

            ' A new row is appended without re-sorting or recolouring and becomes the current row,
            ' so later edits update it.
            If blnNuevoRegistro Then
                Dim lwItem As New ListViewItem
                lwItem = New ListViewItem(TextBoxExt_00.Text)
                lwItem.SubItems.Add(cbTipo.Text)
                ListView1.Items.Add(lwItem)
                lwItemActual = lwItem
            Else
                lwItemActual.Text = TextBoxExt_00.Text
                lwItemActual.SubItems(1).Text = cbTipo.Text
            End If
            ' The flags are cleared only on success. After an exception they stay set and the user
            ' can retry.
            blnNuevoRegistro = False
            blnHayCambios = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

#Region "Eventos TextBoxExt"

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Windows.Forms.Control = TryCast(sender, Control)
    End Sub

    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Maps the sender back to its position so the whole text is selected on entry.
        Dim idx As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt(idx).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim idx As Integer = m_TextBoxExt.Index(sender)
        ' Return in box 0 jumps to box 1. In every box the key is marked handled so it goes no
        ' further.
        If e.KeyChar = ChrW(Keys.Return) Then
            If idx = 0 Then
                m_TextBoxExt(1).Focus()
                m_TextBoxExt(1).SelectAll()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also fires when code sets the text, which is why Leer_Registro clears the flag after filling
    ''' the boxes.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idx As Integer = m_TextBoxExt.Index(sender)
        Select Case idx
            Case Else
                ' No hacer nada
        End Select
    End Sub
#End Region

    Private Sub ControlCambios()
        ' Yes saves through Grabar, which can still stop on a missing type and leave the flag set.
        ' No only clears the flag; the caller resets the fields.
        If MessageBox.Show("Desea guardar los cambios?", "Datos modificados", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Call Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    Private Sub Leer_Registro(ByVal vId As Integer, ByVal vNom As String)
        Try

            If Not IsNothing(cUsuario) Then
                cUsuario = Nothing
            End If

            ' Built with False and read back immediately to fill the fields.
            cUsuario = New clsUsuarios(0, vNom, False)

            TextBoxExt_00.Text = cUsuario.Nombre
            TextBoxExt_01.Text = cUsuario.Password
            cbTipo.SelectedIndex = cUsuario.Tipo

            ' The name stays locked for a loaded record; only btnNueva unlocks it.
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()
            blnHayCambios = False
            blnNuevoRegistro = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNueva.Click
        Try
            ' Pending edits are offered for saving before the fields are cleared.
            If blnHayCambios Then Call ControlCambios()
            Call ResetCampos(Me)
            blnNuevoRegistro = True

            'HABILITAR COMPONENTES
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()

            TextBoxExt_00.Text = ""
            TextBoxExt_01.Text = ""
            cbTipo.SelectedIndex = -1
            cbTipo.Text = ""
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Call Grabar()
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' Nothing is deleted when no row is current or the record has not been saved yet; this
            ' is checked only after the user confirms.
            If lwItemActual Is Nothing OrElse blnNuevoRegistro Then
                Exit Sub
            Else
                Try
                    ' The database delete runs first, so the list row and form state are cleared
                    ' only if it succeeds.
                    cUsuario.Eliminar()
                    lwItemActual.Remove()
                    lwItemActual = Nothing
                    cUsuario = Nothing
                    Call ResetCampos(Me)
                    blnHayCambios = False
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        ' Asks only when the name is not empty. The form closes whatever the answer and even if
        ' the save fails.
        If blnHayCambios AndAlso TextBoxExt_00.Text <> String.Empty Then ControlCambios()
        cUsuario = Nothing
        Close()
    End Sub

    Private Sub cbTipo_Click(sender As Object, e As EventArgs) Handles cbTipo.Click

    End Sub
End Class
