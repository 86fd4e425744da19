' Windows form for keeping the tpv_marcas records: it lists each id and name in ListView1, edits
' them in two text boxes, and creates, updates or deletes them through clsMarcas. Choosing a row
' loads it through Leer_Registro. Any text change sets blnHayCambios, and ControlCambios asks
' whether to save before another row, a new record or closing replaces the boxes. blnNuevoRegistro
' makes Grabar insert and add a list row instead of updating lwItemActual. New ids are suggested
' as MAX(id)+1.
Imports Syncfusion.Drawing
Imports System.Environment
Imports VB = Microsoft.VisualBasic
Imports Utilidades = LorroRex.Mod_ADO_Utilidades
Imports Variables = LorroRex.Mod_Variables
Imports Inicial = LorroRex.Mod_Inicial
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports CButtonLib

Public Class Marcas

  ''' <summary>
  ''' Collects the boxes named with the "TextBoxExt" prefix; handlers use its Index to tell which
  ''' box raised an event, 0 being the id box and 1 the name box.
  ''' </summary>
  Private m_TextBoxExt As ArrayControles(Of TextBox)

  ''' <summary>
  ''' Row shown in the boxes; its StateImageIndex is 0 while current and goes back to 1 when another
  ''' row is chosen.
  ''' </summary>
  Dim lwItemActual As ListViewItem
  ''' <summary>
  ''' Set by any text change, cleared after a load, save, discard or delete; while set, moving away
  ''' triggers the save prompt.
  ''' </summary>
  Dim blnHayCambios As Boolean
  ''' <summary>
  ''' True from btnNueva until a successful save; it makes Grabar insert and btnEliminar ignore the
  ''' click.
  ''' </summary>
  Dim blnNuevoRegistro As Boolean
  Dim cMarcas As clsMarcas

  Private Sub asignarEventos()
    For Each TextBoxExt As TextBox In m_TextBoxExt
      AddHandler TextBoxExt.Enter, AddressOf TextBoxExt_Enter
      AddHandler TextBoxExt.KeyPress, AddressOf TextBoxExt_KeyPress
      AddHandler TextBoxExt.Leave, AddressOf TextBoxExt_Leave
      AddHandler TextBoxExt.Enter, AddressOf control_Enter
    Next
  End Sub

  Private Sub Marcas_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    Me.DesktopLocation = New Point(5, 75)
    Try
      ' The collection must exist before asignarEventos walks it; a failure here is shown and
      ' leaves the list empty.
      m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
      asignarEventos()
      CargarlvMarcas()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Function CargarlvMarcas(Optional ByVal TipoDefecto As String = "") As String
    Dim resultado As String = ""
    Try
      ' Column 0 becomes the item text and column 1 the first subitem, the same places
      ' ListView1_Click and Grabar read and write.
      Dim losDATOS As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT id, nombre FROM tpv_marcas ORDER BY nombre")
      If losDATOS.Tables(0).Rows.Count > 0 Then
        Dim lItem As ListViewItem
        For Each rrROW As Object In losDATOS.Tables(0).Rows
          lItem = New ListViewItem
          lItem = New ListViewItem(rrROW(0).ToString)
          lItem.SubItems.Add(rrROW(1).ToString)
          ListView1.Items.Add(lItem)
          lItem.StateImageIndex = 1
        Next
        colorearListView(Me.ListView1)
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
    Return resultado
  End Function

  Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
    Dim vId As String
    Dim vNom As String
    Try
      ' SelectedItems(0) throws when nothing is selected, which ends in the message box.
      lwItemActual = Me.ListView1.SelectedItems(0)
      lwItemActual.StateImageIndex = 0
      If blnHayCambios = True Then
        ControlCambios()
      End If
      ResetCampos(Me)
      vId = lwItemActual.Text
      vNom = lwItemActual.SubItems(1).Text
      Leer_Registro(vId, vNom)
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub ListView1_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
    ' Sorting changes row order, so the colouring is applied again afterwards.
    Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    colorearListView(Me.ListView1)
  End Sub

  Private Sub ListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    Try
      If Not IsNothing(lwItemActual) Then
        lwItemActual.StateImageIndex = 1
      End If
      ' The prompt runs before lwItemActual moves to the new selection, so a save still updates
      ' the previous row.
      If blnHayCambios = True Then
        ControlCambios()
      End If
      blnNuevoRegistro = False
      ' When the selection is only cleared this throws and the empty Catch keeps the old row,
      ' already set back to image 1.
      lwItemActual = Me.ListView1.SelectedItems(0)
      lwItemActual.StateImageIndex = 0
    Catch ex As Exception
    End Try
  End Sub

  Private Sub Grabar()
    Try
      If blnNuevoRegistro Then
        If Not IsNothing(cMarcas) Then
          cMarcas = Nothing
        End If
        ' CInt throws on a non-numeric id; the Catch then leaves both flags set, so the prompt
        ' comes back later.
        cMarcas = New clsMarcas(CInt(Me.TextBoxExt_00.Text), TextBoxExt_01.Text, True)
      End If
      If blnNuevoRegistro Then
        cMarcas.GrabarNuevo()
      Else
        ' Only the name is copied because the id box is read-only for loaded records.
        cMarcas.Nombre = TextBoxExt_01.Text
        cMarcas.Grabar()
      End If
      If blnNuevoRegistro = True Then
        Dim lItem As New ListViewItem
        lItem = New ListViewItem(Me.TextBoxExt_00.Text)
        lItem.SubItems.Add(Me.TextBoxExt_01.Text)
        ListView1.Items.Add(lItem)
        lwItemActual = lItem
      Else
        lwItemActual.SubItems(1).Text = TextBoxExt_01.Text
      End If
      ' Flags are cleared only after the database call and list update both succeeded.
      blnNuevoRegistro = False
      blnHayCambios = False
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

#Region "Validacion y Cambios de cajas"
  Private Sub control_Enter(sender As Object, e As System.EventArgs)
    Dim ct As Control = TryCast(sender, Control)
  End Sub

  Private Sub TextBoxExt_Enter(sender As Object, e As EventArgs)
    Dim i As Integer = m_TextBoxExt.Index(sender)
    Me.m_TextBoxExt.Item(i).SelectAll()
  End Sub

  Private Sub TextBoxExt_KeyPress(sender As Object, e As KeyPressEventArgs)
    Dim i As Integer = m_TextBoxExt.Index(sender)
    ' Enter in the id box jumps to the name box; Enter in either box is marked handled so it does
    ' nothing else.
    If e.KeyChar = ChrW(13) Then
      If i = 0 Then
        Me.m_TextBoxExt.Item(1).Focus()
        Me.m_TextBoxExt.Item(1).SelectAll()
      End If
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Programmatic text sets also land here, so Leer_Registro clears the flag afterwards while
  ''' btnNueva leaves it set.
  ''' </summary>
  Private Sub TextBoxExt_00_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
    blnHayCambios = True
  End Sub

  Private Sub TextBoxExt_Leave(sender As Object, e As EventArgs)
    Dim i As Integer = m_TextBoxExt.Index(sender)
    Select Case i
      Case 0
      Case Else
    End Select
  End Sub
#End Region

  Private Sub ControlCambios()
    If MessageBox.Show("Desea guardar los cambios?", "Datos modificados", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
      Grabar()
    Else
      ' Declining only clears the flag; the boxes keep their text until the caller resets them.
      blnHayCambios = False
    End If
  End Sub

  Private Sub Leer_Registro(ByVal vId As Integer, ByVal vNom As String)
    Try
      If Not IsNothing(cMarcas) Then
        cMarcas = Nothing
      End If
      ' Built with False, where Grabar's new-record path passes True.
      cMarcas = New clsMarcas(vId, vNom, False)
      Me.TextBoxExt_00.Text = cMarcas.Id
      Me.TextBoxExt_01.Text = cMarcas.Nombre
      Me.TextBoxExt_00.ReadOnly = True
      Me.TextBoxExt_01.Focus()
      Me.TextBoxExt_01.SelectAll()
      ' Reset last because filling the boxes just raised TextChanged.
      blnHayCambios = False
      blnNuevoRegistro = False
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

#Region "Botones de la botonera"
  Private Sub btnNueva_Click(sender As System.Object, _
                             e As System.EventArgs) Handles btnNueva.Click
    Dim resultado As Integer
    Dim drRow As DataRow
    Try
      If blnHayCambios = True Then
        ControlCambios()
      End If
      ResetCampos(Me)
      blnNuevoRegistro = True
      Me.TextBoxExt_00.ReadOnly = False
      Me.TextBoxExt_00.Focus()
      'Obtener el maximo de la tabla para asignar al nuevo
      losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_marcas")
      drRow = losDATOS.Tables(0).Rows(0)
      ' MAX(id) is DBNull on an empty table, so the first id is 1; a maximum of 7 suggests 8,
      ' still editable.
      If IsDBNull(drRow("MAXIMO")) Then
        resultado = 0
      Else
        resultado = CInt(drRow("MAXIMO"))
      End If
      Me.TextBoxExt_00.Text = resultado + 1
      Me.TextBoxExt_01.Focus()
      Me.TextBoxExt_01.SelectAll()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub btnGuardar_Click(sender As System.Object, _
                               e As System.EventArgs) Handles btnGuardar.Click
    Grabar()
  End Sub

  Private Sub btnEliminar_Click(sender As System.Object, _
                            e As System.EventArgs) Handles btnEliminar.Click
    If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
      ' Confirmation comes first; with no loaded row or an unsaved new record nothing is deleted.
      If IsNothing(lwItemActual) OrElse blnNuevoRegistro Then
        Exit Sub
      End If
      Try
        ' The list row is removed and state cleared only if Eliminar does not throw.
        cMarcas.Eliminar()
        lwItemActual.Remove()
        lwItemActual = Nothing
        cMarcas = Nothing
        ResetCampos(Me)
        blnHayCambios = False
      Catch ex As Exception
        MsgBox(ex.Message)
      End Try
    End If
  End Sub

  Private Sub BtnSalir_Click(sender As System.Object, _
                             e As System.EventArgs) Handles BtnSalir.Click
    ' Leaving with an empty id box skips the prompt and drops any edits.
    If blnHayCambios = True AndAlso Me.TextBoxExt_00.Text <> String.Empty Then
      ControlCambios()
    End If
    cMarcas = Nothing
    Me.Close()
  End Sub
#End Region

End Class
