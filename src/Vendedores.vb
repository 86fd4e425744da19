' Maintains the seller records of table tpv_vendedores on one Windows Forms screen. A ListView
' lists every row, and picking a row loads it through clsVendedores into two text boxes and
' cVariable; the buttons create, save, delete and exit. The handlers share lwItemActual (the
' current list row), blnHayCambios (the dirty flag) and blnNuevoRegistro (insert or update), plus
' cVendedor, the loaded record. Before the form switches records, starts a new one or exits,
' pending edits go through ControlCambios. A record must be loaded by Leer_Registro, or started by
' btnNueva, before Grabar can use it.
Imports CObjetos
Public Class Vendedores

    ''' <summary>
    ''' Built in Load from the prefix "TextBoxExt" and this form; the shared handlers find a
    ''' sender's position in it with Index.
    ''' </summary>
    Private m_TextBoxExt As ArrayControles(Of System.Windows.Forms.TextBox)
    ''' <summary>
    ''' The current list row; StateImageIndex 0 marks it, and the other rows are reset to 1.
    ''' </summary>
    Private lwItemActual As ListViewItem
    Private blnHayCambios As Boolean
    ''' <summary>
    ''' Decides whether Grabar inserts (GrabarNuevo) or updates (Grabar), and stops the code-box
    ''' Leave handler from looking up a record.
    ''' </summary>
    Private blnNuevoRegistro As Boolean
    Private cVendedor As clsVendedores

    ''' <summary>
    ''' Each text box gets two Enter handlers; only Load calls this, and a second call would attach
    ''' every handler again.
    ''' </summary>
    Private Sub asignarEventos()
        Dim oControl As System.Windows.Forms.TextBox
        For Each oControl In m_TextBoxExt
            AddHandler oControl.Enter, New System.EventHandler(AddressOf TextBoxExt_Enter)
            AddHandler oControl.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf TextBoxExt_KeyPress)
            AddHandler oControl.Leave, New System.EventHandler(AddressOf TextBoxExt_Leave)
            AddHandler oControl.Enter, New System.EventHandler(AddressOf control_Enter)
        Next
    End Sub

    Private Sub Vendedores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ClaveBuscar As String
        Me.DesktopLocation = New Point(5, 75)

        Try
            Me.m_TextBoxExt = New ArrayControles(Of System.Windows.Forms.TextBox)("TextBoxExt", Me)
            Call asignarEventos()
            ' An empty argument makes the first listed row's code the result, so the first row is
            ' loaded; the result is empty when the table has no rows or the query fails.
            ClaveBuscar = CargarlvColores("")
            If ClaveBuscar.Trim.Length > 0 Then
                Leer_Registro(ClaveBuscar)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the list from the table, ordered by Tienda then Descripcion. It returns TipoDefecto
    ''' unchanged if a non-empty value was passed and rows exist. Otherwise it returns the first
    ''' row's column 0, e.g. rows "0003","0001" in that order return "0003", and lwItemActual is set
    ''' to that row.
    ''' </summary>
    Private Function CargarlvColores(Optional ByVal TipoDefecto As String = "") As String
        Dim MisDatos As DataSet
        Dim linea As ListViewItem
        Dim rk
        CargarlvColores = ""
        Try
            MisDatos = Mod_ADO_Utilidades.DATOS_TABLA("select * FROM tpv_vendedores ORDER BY Tienda, Descripcion")
            If MisDatos.Tables(0).Rows.Count > 0 Then
                For Each rk In MisDatos.Tables(0).Rows
                    linea = New ListViewItem
                    linea = New ListViewItem(rk(0).ToString)
                    linea.SubItems.Add(rk(1).ToString)
                    linea.SubItems.Add(rk(2).ToString)
                    linea.SubItems.Add(rk(3).ToString)
                    Me.ListView1.Items.Add(linea)
                    ' Every loaded row starts unmarked, including the one stored in lwItemActual.
                    linea.StateImageIndex = 1
                    If TipoDefecto.Length = 0 Then
                        TipoDefecto = rk(0).ToString
                        lwItemActual = linea
                    End If
                    CargarlvColores = TipoDefecto
                Next
                Mod_Inicial.colorearListView(Me.ListView1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            ' With nothing selected, SelectedItems(0) throws and the message box shows the error.
            lwItemActual = ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
            ' Pending edits are resolved before ResetCampos clears the fields and the clicked
            ' record is read.
            If blnHayCambios Then Call ControlCambios()
            Mod_Inicial.ResetCampos(Me)
            Call Leer_Registro(lwItemActual.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            If blnHayCambios Then Call ControlCambios()
            ' Switching rows leaves new-record mode, so an unsaved new record is abandoned unless
            ' ControlCambios saved it.
            blnNuevoRegistro = False
            lwItemActual = ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the fields into cVendedor, writes it, then mirrors the values into the list. A new
    ''' row is appended at the end rather than in sort order. If any step throws, both flags stay
    ''' set, so the user is asked again later.
    ''' </summary>
    Private Sub Grabar()
        Try
            If blnNuevoRegistro Then
                If Not IsNothing(cVendedor) Then cVendedor = Nothing
                cVendedor = New clsVendedores(Me.TextBoxExt_00.Text, True)
            End If
            cVendedor.Descripcion = Me.TextBoxExt_01.Text
            ' In update mode this uses the object from Leer_Registro; if none was loaded,
            ' cVendedor is Nothing and the exception is shown as a message.
            cVendedor.Variable = cVariable.DecimalValue
            If blnNuevoRegistro Then
                cVendedor.GrabarNuevo()
            Else
                cVendedor.Grabar()
            End If

            If blnNuevoRegistro Then
                Dim linea As ListViewItem
                linea = New ListViewItem
                linea = New ListViewItem(Me.TextBoxExt_00.Text)
                linea.SubItems.Add(TextBoxExt_01.Text)
                linea.SubItems.Add(nTienda)
                linea.SubItems.Add(cVariable.DecimalValue)
                Me.ListView1.Items.Add(linea)
                lwItemActual = linea
            Else
                lwItemActual.SubItems(1).Text = Me.TextBoxExt_01.Text
                lwItemActual.SubItems(2).Text = nTienda
                lwItemActual.SubItems(3).Text = cVariable.DecimalValue
            End If
            blnNuevoRegistro = False
            blnHayCambios = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub control_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Windows.Forms.Control = TryCast(sender, System.Windows.Forms.Control)
    End Sub

    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selecting everything on entry lets typing replace the old value.
        Dim n As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt(n).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim n As Integer = m_TextBoxExt.Index(sender)
        ' Enter (13) moves from box 0 to box 1, and in every box it is marked handled so the key
        ' is not processed further.
        If e.KeyChar = ChrW(13) Then
            If n = 0 Then
                m_TextBoxExt(1).Focus()
                m_TextBoxExt(1).SelectAll()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also fires on text set from code, which is why Leer_Registro clears the flag after filling
    ''' the boxes.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged, TextBoxExt_01.TextChanged
        blnHayCambios = True
    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = m_TextBoxExt.Index(sender)
        Select Case n
            Case 0
                ' A blank code is ignored; a lookup runs only for an existing record whose code
                ' box is editable, because Leer_Registro makes it read-only.
                If Trim(m_TextBoxExt(n).Text) = "" Then Exit Sub
                If Not blnNuevoRegistro AndAlso Not TextBoxExt_00.ReadOnly Then Call Leer_Registro(TextBoxExt_00.Text)

        End Select
    End Sub
    ''' <summary>
    ''' Yes saves through Grabar; No only clears the dirty flag and leaves the field values as they
    ''' are.
    ''' </summary>
    Private Sub ControlCambios()
        Dim sMensaje As String, sTitulo As String
        Dim sResp As Windows.Forms.DialogResult
        sMensaje = "Desea guardar los cambios?"
        sTitulo = "Datos modificados"
        Dim sBoton As MessageBoxButtons = MessageBoxButtons.YesNo
        sResp = MessageBox.Show(sMensaje, sTitulo, sBoton)
        If sResp = System.Windows.Forms.DialogResult.Yes Then
            Call Grabar()
        Else
            blnHayCambios = False
        End If
    End Sub

    Private Sub Leer_Registro(ByVal vClave As String)
        Try
            If Not IsNothing(cVendedor) Then cVendedor = Nothing
            ' False asks clsVendedores for the existing record with this key; the code box becomes
            ' read-only so the key cannot be changed.
            cVendedor = New clsVendedores(vClave, False)

            Me.TextBoxExt_00.Text = cVendedor.Codigo
            Me.TextBoxExt_01.Text = cVendedor.Descripcion
            cVariable.DecimalValue = cVendedor.Variable
            TextBoxExt_00.ReadOnly = True
            TextBoxExt_01.Focus()
            TextBoxExt_01.SelectAll()

            ' Reset after filling, since the assignments above raised TextChanged.
            blnHayCambios = False
            blnNuevoRegistro = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnNueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNueva.Click
        Dim TempRegistro As DataRow
        Dim MiEntero As Integer
        Try

            If blnHayCambios Then Call ControlCambios()
            Call Mod_Inicial.ResetCampos(Me)

            ' Set before focusing box 0 so that leaving it does not start a lookup.
            blnNuevoRegistro = True
            TextBoxExt_00.ReadOnly = False
            TextBoxExt_00.Focus()


            ' The proposed code is the maximum plus one, written as four digits: a maximum of 41
            ' gives "0042", and an empty table gives "0001".
            losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_vendedores")
            TempRegistro = losDATOS.Tables(0).Rows(0)
            If IsDBNull(TempRegistro.Item("MAXIMO")) Then
                MiEntero = 0
            Else
                MiEntero = TempRegistro.Item("MAXIMO")
            End If
            ' This assignment raises TextChanged and sets the dirty flag, so leaving a new record
            ' prompts even if nothing was typed.
            Me.TextBoxExt_00.Text = Format(MiEntero + 1, "0000")
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Call Grabar()
    End Sub
    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Desea ELIMINAR el registro ?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

            ' The confirmation comes first; nothing is deleted when there is no current row or the
            ' record is new and unsaved.
            If lwItemActual Is Nothing OrElse blnNuevoRegistro Then Exit Sub
            Try
                ' The list row is removed only after the stored record is deleted without an
                ' exception.
                cVendedor.Eliminar()
                lwItemActual.Remove()
                lwItemActual = Nothing
                Mod_Inicial.ResetCampos(Me)
                blnHayCambios = False
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        If blnHayCambios Then
            ' The prompt appears only when there are edits and a code; otherwise the edits are
            ' dropped when the form closes.
            If TextBoxExt_00.Text <> String.Empty Then Call ControlCambios()
        End If
        cVendedor = Nothing
        Me.Close()
    End Sub
End Class
