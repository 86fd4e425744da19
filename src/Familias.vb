' Maintains the rows of the tpv_categorias table: the rows are listed in ListView1, and a selected
' row loads into two text boxes (id and name) and the ckPrestashop checkbox, where it can be
' edited, saved, created or deleted. The form keeps four pieces of shared state. lwItemActual is
' the row being edited, cCategoria is its record object, blnHayCambios flags pending edits, and
' blnNuevoRegistro marks an unsaved new record. Changing rows, starting a new record or closing
' first calls ControlCambios, which either saves through Grabar or drops the pending changes.
' Familias_Load must build m_TextBoxExt before any of the text-box handlers can run.
Imports MySql.Data.MySqlClient
Public Class Familias

    ''' <summary>
    ''' Built in Familias_Load from the name "TextBoxExt" and this form; the key handlers use its
    ''' Index to tell box 0 (id) from box 1 (name).
    ''' </summary>
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    ''' <summary>
    ''' The current list row: state image 0 marks it and 1 marks the others, and Grabar writes
    ''' edited values back into its subitems.
    ''' </summary>
    Private lwItemActual As ListViewItem
    ''' <summary>
    ''' Set by any text change in the two boxes, including text written by code, so Leer_Registro
    ''' clears it after filling the boxes.
    ''' </summary>
    Private blnHayCambios As Boolean
    ''' <summary>
    ''' True from btnNueva until a save or a row selection; it makes Grabar build and insert a new
    ''' record and add a list row instead of updating lwItemActual.
    ''' </summary>
    Private blnNuevoRegistro As Boolean
    Private cCategoria As clsCategorias


#Region "  SUBS PARA EL CONTROL DE LOS EVENTOS DE LOS OBJETOS"
    Private Sub asignarEventos()

        For Each txtCampoBDD As TextBox In m_TextBoxExt
            AddHandler txtCampoBDD.Enter, AddressOf TextBoxExt_Enter
            AddHandler txtCampoBDD.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler txtCampoBDD.Leave, AddressOf TextBoxExt_Leave
            ' Enter gets two handlers, so each box both selects its text and runs control_Enter.
            AddHandler txtCampoBDD.Enter, AddressOf control_Enter
        Next

    End Sub

    Private Sub Familias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(5, 75)
        Try
            ' A failure here shows the message and leaves the list empty.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            asignarEventos()
            CargarlvFamilias()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function CargarlvFamilias(Optional ByVal TipoDefecto As String = "") As String
        Dim strError As String = ""
        Dim losDATOS As DataSet

        Dim CurrentRow As Object

        Try
            ' Each row becomes three columns: id as the item text, name as SubItems(1), and an "x"
            ' in SubItems(2) when prestashop is 1 or a blank otherwise; Grabar relies on this
            ' layout.
            losDATOS = DATOS_TABLA("SELECT id, nombre, prestashop FROM tpv_categorias ORDER BY nombre")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each CurrentRow In losDATOS.Tables(0).Rows
                    Dim lsItems As New ListViewItem()
                    lsItems = New ListViewItem(CurrentRow(0).ToString)
                    lsItems.SubItems.Add(CurrentRow(1).ToString)
                    If CurrentRow("prestashop") = 1 Then
                        lsItems.SubItems.Add("x")
                    Else
                        lsItems.SubItems.Add(" ")
                    End If
                    ListView1.Items.Add(lsItems)
                    ' State image 1 marks rows that are not current.
                    lsItems.StateImageIndex = 1
                Next
                colorearListView(ListView1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return strError
    End Function

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            ' With no selected row, Item(0) throws and the Catch shows the message.
            Dim lwItemNuevo As ListViewItem = ListView1.SelectedItems.Item(0)
            If blnHayCambios Then
                ' SelectedIndexChanged may already have moved lwItemActual to the clicked row, so
                ' it is pointed back at the row whose id matches cCategoria.Id. A save from
                ' ControlCambios then updates the record's own row.
                If Not IsNothing(cCategoria) Then
                    For Each lwItem As ListViewItem In ListView1.Items
                        If lwItem.Text = CStr(cCategoria.Id) Then lwItemActual = lwItem
                    Next
                End If
                ControlCambios()
            End If
            lwItemActual = lwItemNuevo
            lwItemActual.StateImageIndex = 0
            ResetCampos(Me)
            ' The record is rebuilt from the id and name held in the row.
            Leer_Registro(CInt(lwItemActual.Text), lwItemActual.SubItems(1).Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorting reorders the rows, so the colouring is applied again.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub

    ''' <summary>
    ''' When the selection is cleared, SelectedItems is empty and Item(0) throws; the empty Catch
    ''' then ends the handler with lwItemActual on the previous row.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            If blnHayCambios Then
                ControlCambios()
            End If
            ' Choosing a row leaves new-record mode.
            blnNuevoRegistro = False
            lwItemActual = ListView1.SelectedItems.Item(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Grabar()
        Try
            If blnNuevoRegistro Then
                If Not IsNothing(cCategoria) Then
                    cCategoria = Nothing
                End If
                ' CInt throws on a non-numeric id; the Catch then leaves both flags set, so the
                ' edits stay pending.
                If ckPrestashop.Checked Then
                    cCategoria = New clsCategorias(CInt(TextBoxExt_00.Text), TextBoxExt_01.Text, 1, True)
                Else
                    cCategoria = New clsCategorias(CInt(TextBoxExt_00.Text), TextBoxExt_01.Text, 0, True)
                End If
            End If

            If blnNuevoRegistro Then
                cCategoria.GrabarNuevo()
            Else
                ' For an existing row, cCategoria is the record Leer_Registro loaded.
                cCategoria.Nombre = TextBoxExt_01.Text
                If ckPrestashop.Checked Then cCategoria.Prestashop = 1 Else cCategoria.Prestashop = 0
                cCategoria.Grabar()
            End If


            ' Updating the list in place keeps it in step with the table without reloading it.
            If blnNuevoRegistro Then
                Dim lsItems As New ListViewItem()
                lsItems = New ListViewItem(TextBoxExt_00.Text)
                lsItems.SubItems.Add(TextBoxExt_01.Text)
                If ckPrestashop.Checked Then lsItems.SubItems.Add("x") Else lsItems.SubItems.Add(" ")
                ListView1.Items.Add(lsItems)
                lwItemActual = lsItems
            Else
                lwItemActual.SubItems(1).Text = TextBoxExt_01.Text
                If ckPrestashop.Checked Then lwItemActual.SubItems(2).Text = "x" Else lwItemActual.SubItems(2).Text = " "

            End If

            ' Reached only after a successful save.
            blnNuevoRegistro = False
            blnHayCambios = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cControl As Control = TryCast(sender, Control)
    End Sub
    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Indice As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt.Item(Indice).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Indice As Integer = m_TextBoxExt.Index(sender)
        ' Enter in the id box moves to the name box. Enter is marked handled in every box, so the
        ' key goes no further.
        If e.KeyChar = ChrW(Keys.Enter) Then
            If Indice = 0 Then
                m_TextBoxExt.Item(1).Focus()
                m_TextBoxExt.Item(1).SelectAll()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both boxes.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Indice As Integer = m_TextBoxExt.Index(sender)
        Select Case Indice
            Case 0
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Yes saves through Grabar. No only clears blnHayCambios and leaves the box contents for the
    ''' caller to replace.
    ''' </summary>
    Private Sub ControlCambios()
        Dim strMensaje As String
        Dim strTitulo As String
        Dim Botones As MessageBoxButtons
        strMensaje = "Desea guardar los cambios?"
        strTitulo = "Datos modificados"
        Botones = MessageBoxButtons.YesNo
        Dim res As DialogResult
        res = MessageBox.Show(strMensaje, strTitulo, Botones)
        If res = Windows.Forms.DialogResult.Yes Then
            Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    Private Sub Leer_Registro(ByVal vId As Integer, ByVal vNom As String)
        Try
            If Not IsNothing(cCategoria) Then
                cCategoria = Nothing
            End If

            cCategoria = New clsCategorias(vId, vNom, 0, False)

            TextBoxExt_00.Text = cCategoria.Id
            TextBoxExt_01.Text = cCategoria.Nombre
            ' The checkbox follows cCategoria.Prestashop, not the "x" column of the row.
            If cCategoria.Prestashop = 1 Then ckPrestashop.Checked = True Else ckPrestashop.Checked = False
            ' Existing ids cannot be edited; btnNueva makes the box writable again.
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()

            ' Assigning the Text properties above fires TextChanged, so the flag is cleared
            ' afterwards.
            blnHayCambios = False
            blnNuevoRegistro = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "   Acciones sobre los botones "

    Private Sub btnNueva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNueva.Click
        Dim rw As DataRow
        Dim cMaximoCodigo As Integer
        Try
            If blnHayCambios Then
                ControlCambios()
            End If
            ResetCampos(Me)
            blnNuevoRegistro = True
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()
            ' The proposed id is the current maximum plus one, e.g. MAX 12 gives 13. An empty
            ' table returns NULL, which gives 4 and so a first id of 5.
            losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
            rw = losDATOS.Tables(0).Rows(0)
            If IsDBNull(rw.Item("MAXIMO")) Then
                cMaximoCodigo = 4
            Else
                cMaximoCodigo = CInt(rw.Item("MAXIMO"))
            End If
            ' New categories start with the checkbox checked.
            ckPrestashop.Checked = True
            ' This assignment fires TextChanged, so the new record counts as a pending change.
            TextBoxExt_00.Text = cMaximoCodigo + 1
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Grabar()
    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' This check runs only after the user confirms; with no current row, or while a new
            ' record is being entered, nothing is deleted.
            If (lwItemActual Is Nothing) OrElse blnNuevoRegistro Then Exit Sub
            Try
                ' The row is removed and state cleared only after Eliminar succeeds; if Eliminar
                ' throws, the row and record stay.
                cCategoria.Eliminar()
                lwItemActual.Remove()
                lwItemActual = Nothing
                cCategoria = Nothing
                ResetCampos(Me)
                blnHayCambios = False
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        ' On exit, the save prompt appears only when there are pending changes and the id box is
        ' not empty.
        If blnHayCambios And TextBoxExt_00.Text <> String.Empty Then
            ControlCambios()
        End If

        cCategoria = Nothing

        Me.Close()
    End Sub

#End Region


End Class
