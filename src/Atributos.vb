' Lets the user browse, create, rename and delete the attribute groups stored in
' tpv_atributos_grupos. On load the groups are read into ListView1 as id and name rows. Clicking a
' row loads it into TextBoxExt_00 (id) and TextBoxExt_01 (name) through a clsGAtributos object,
' and double-clicking opens an Atributo form for that group. Two flags drive saving: blnHayCambios
' is raised by any text change and makes selecting a row, New and Exit offer to save first, while
' blnNuevoRegistro decides whether Grabar inserts or updates.
Imports System.ComponentModel
Imports System.Data.OleDb

Public Class Atributos
    ''' <summary>
    ''' Built on load from this form with the "TextBoxExt" name; the Enter-key handler treats
    ''' position 0 as the first box and moves on to position 1.
    ''' </summary>
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    ''' <summary>
    ''' Row currently highlighted; its StateImageIndex is 0 while highlighted and goes back to 1
    ''' when another row takes over.
    ''' </summary>
    Dim lwItemActual As ListViewItem
    ''' <summary>
    ''' Row whose data is shown in the boxes; Grabar renames this row, which can differ from
    ''' lwItemActual when the highlight moved without a Click.
    ''' </summary>
    Dim lwItemRegistro As ListViewItem
    Dim blnHayCambios As Boolean
    Dim blnNuevoRegistro As Boolean
    ''' <summary>
    ''' Group object for the loaded or new record; it is replaced on each load and on each
    ''' new-record save, and is used by Grabar and btnEliminar_Click.
    ''' </summary>
    Dim cGAtributos As clsGAtributos

    Private Sub asignarEventos()
        For Each miControl As TextBox In Me.m_TextBoxExt
            AddHandler miControl.Enter, AddressOf TextBoxExt_Enter
            AddHandler miControl.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler miControl.Leave, AddressOf TextBoxExt_Leave
            AddHandler miControl.Enter, AddressOf control_Enter
        Next miControl
    End Sub

    Private Sub Atributos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(5, 75)
        Try
            ' Must run before asignarEventos, which loops over this collection.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            asignarEventos()
            CargarlvAtributos()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row per group (id as text, name as subitem) in name order, each starting with
    ''' state image 1; colouring is applied only when rows were found.
    ''' </summary>
    Private Function CargarlvAtributos(Optional TipoDefecto As String = "") As String
        Dim Where As String = ""
        Dim losDatos As DataSet
        Dim lista As System.Windows.Forms.ListViewItem
        Try
            losDatos = DATOS_TABLA("SELECT id, nombre FROM tpv_atributos_grupos ORDER BY nombre")
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each DatosRow As Object In losDatos.Tables(0).Rows
                    lista = New ListViewItem
                    lista = New ListViewItem(DatosRow(0).ToString)
                    lista.SubItems.Add(DatosRow(1).ToString)
                    ListView1.Items.Add(lista)
                    lista.StateImageIndex = 1
                Next
                colorearListView(ListView1)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Where
    End Function

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Try
            ' SelectedItems(0) throws when nothing is selected, and the Catch shows that message.
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
            ' Pending edits of the previously loaded group are offered for saving before the boxes
            ' are reset and reloaded, because Grabar reads the boxes.
            If blnHayCambios = True Then
                ControlCambios()
            End If
            ResetCampos(Me)
            ' The row text is converted implicitly to the Integer parameter, so a non-numeric id
            ' ends in the Catch.
            Leer_Registro(lwItemActual.Text, lwItemActual.SubItems(1).Text)
            lwItemRegistro = lwItemActual
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Colouring is reapplied after sorting, because sorting changes the row order.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' The id text is converted implicitly to Integer and passed both as the label text and to
        ' CargarlvAtributo; AddOwnedForm makes the new form owned by this one.
        Dim ID_grupo As Integer = ListView1.SelectedItems(0).Text
        Dim miAtributo As New Atributo
        Me.AddOwnedForm(miAtributo)
        miAtributo.Text = "GRUPO ATRIBUTOS: " & ListView1.SelectedItems(0).SubItems(1).Text
        miAtributo.lblGrupo.Text = ID_grupo
        miAtributo.CargarlvAtributo("", ID_grupo)
        miAtributo.Show()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' Gives the previous row state image 1 before the new row gets 0; errors, such as an
            ' empty selection while rows change, are swallowed.
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            If blnHayCambios = True Then
                ControlCambios()
            End If
            ' Moving to another row ends new-record mode whether or not the prompt saved it.
            blnNuevoRegistro = False
            lwItemActual = Me.ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grabar()
        Try
            ' A new group gets a fresh clsGAtributos built from both boxes with True as the third
            ' argument, then GrabarNuevo; an existing one only has its name copied onto the loaded
            ' object before Grabar.
            If blnNuevoRegistro = True Then
                If Not IsNothing(cGAtributos) Then
                    cGAtributos = Nothing
                End If
                cGAtributos = New clsGAtributos(TextBoxExt_00.Text, TextBoxExt_01.Text, True)
            End If
            If blnNuevoRegistro = True Then
                cGAtributos.GrabarNuevo()
            Else
                cGAtributos.Nombre = TextBoxExt_01.Text
                cGAtributos.Grabar()
            End If

            ' Keep the list in step with what was saved: add a row for a new group, or rename the
            ' row of the group being edited.
            If blnNuevoRegistro = True Then
                Dim lista As New ListViewItem
                lista = New ListViewItem(TextBoxExt_00.Text)
                lista.SubItems.Add(TextBoxExt_01.Text)
                ListView1.Items.Add(lista)
                lwItemRegistro = lista
            Else
                ' lwItemRegistro is the row loaded by the last Click or the row added by an
                ' earlier new-record save.
                lwItemRegistro.SubItems(1).Text = TextBoxExt_01.Text
            End If
            blnNuevoRegistro = False
            blnHayCambios = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As Control = TryCast(sender, Control)
    End Sub

    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt(i).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim i As Integer = m_TextBoxExt.Index(sender)
        Select Case (e.KeyChar)
            ' Enter in the first box moves focus to the second and selects its text; in either box
            ' it is marked handled, so no character is inserted.
            Case ChrW(13)
                If i = 0 Then
                    m_TextBoxExt(1).Focus()
                    m_TextBoxExt(1).SelectAll()
                End If
                e.Handled = True
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Both boxes share this handler, and it also fires when code fills them, which is why the
    ''' loaders clear the flag afterwards.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = m_TextBoxExt.Index(sender)
        Select Case (i)
            Case 0

        End Select
    End Sub

    Private Sub ControlCambios()
        Dim Titulo As String
        Dim Msg As String
        Dim myboton As MessageBoxButtons
        Msg = "Desea guardar los cambios?"
        Titulo = "Datos modificados"
        myboton = MessageBoxButtons.YesNo
        ' Yes saves through Grabar, which clears both flags on success; No clears only
        ' blnHayCambios, so the edits are lost when the caller refills the boxes.
        If MessageBox.Show(Msg, Titulo, myboton) = Windows.Forms.DialogResult.Yes Then
            Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    Private Sub Leer_Registro(vId As Integer, vNom As String)
        Try
            If Not IsNothing(cGAtributos) Then
                cGAtributos = Nothing
            End If
            cGAtributos = New clsGAtributos(vId, vNom, False)
            TextBoxExt_00.Text = cGAtributos.Id
            TextBoxExt_01.Text = cGAtributos.Nombre
            ' The id is locked for existing groups; btnNueva_Click unlocks it for a new one.
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()

            ' Filling the boxes above raises TextChanged and sets blnHayCambios, so it is cleared
            ' only after they are filled; otherwise every loaded record would look edited.
            blnHayCambios = False
            blnNuevoRegistro = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNueva_Click(sender As Object, e As EventArgs) Handles btnNueva.Click
        Dim miItem As DataRow
        Dim maximo As Integer

        Try
            If blnHayCambios = True Then
                ControlCambios()
            End If
            ResetCampos(Me)
            blnNuevoRegistro = True
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()
            ' The next id is the current maximum plus one: with ids 1, 2 and 7 the box gets 8, and
            ' with an empty table MAX returns NULL, so the box gets 1.
            losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            miItem = losDATOS.Tables(0).Rows(0)
            With miItem
                If IsDBNull(miItem("MAXIMO")) Then
                    maximo = 0
                Else
                    maximo = CInt(miItem("MAXIMO"))
                End If
                TextBoxExt_00.Text = maximo + 1
                TextBoxExt_01.Focus()
                TextBoxExt_01.SelectAll()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Grabar()
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' Checked after the confirmation, so with nothing selected, or while a new group is
            ' being entered, the user is still asked before nothing happens.
            If (lwItemActual Is Nothing) OrElse blnNuevoRegistro Then Exit Sub
            Try
                ' The database row is removed before the list row, so a failure in Eliminar leaves
                ' the list unchanged.
                cGAtributos.Eliminar()
                lwItemActual.Remove()
                lwItemActual = Nothing
                cGAtributos = Nothing
                ResetCampos(Me)
                blnHayCambios = False
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        ' The save prompt is offered only when there are edits and the id box is not empty;
        ' otherwise changes are dropped on close.
        If blnHayCambios = True AndAlso TextBoxExt_00.Text <> String.Empty Then
            ControlCambios()
        End If
        cGAtributos = Nothing
        Me.Close()
    End Sub

End Class
