''' <summary>
''' Lets the user search sellers or customers and send the chosen one back to the owning Ventas
''' form. The caller sets vFormulario before showing the form, and Load turns it into a table name
''' and a list of searchable fields. Cargar_Datos builds a query from the selector mode, the field
''' and the typed text, then fills ListView1 with code and name columns. A click on a row copies
''' that code and name into the owner's labels and closes the form.
''' </summary>
Public Class Buscador
    ''' <summary>
    ''' Table name chosen in Load from vFormulario, and read by every later query.
    ''' </summary>
    Dim vFichero As String
    ''' <summary>
    ''' vFormulario must be "Vendedores-VENTAS" or "Clientes-VENTAS" for Load to set a table and for
    ''' a row click to return anything.
    ''' </summary>
    Public vFormulario, vNString As String
    Private Sub Buscador_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(0, 75)

        Try
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

            Select Case vFormulario
                Case "Vendedores-VENTAS"
                    ' vFichero is set before cbSelector.SelectedIndex changes, because that change
                    ' raises cbSelector_SelectedValueChanged, which may call Cargar_Datos at once.
                    vFichero = "tpv_vendedores"
                    Me.cbCampo.Items.Add("Nombre")
                    Me.cbCampo.Items.Add("Código")
                    Me.cbSelector.SelectedIndex = 2

                Case "Clientes-VENTAS"
                    vFichero = "tpv_clientes"
                    Me.cbCampo.Items.Add("Nombre")
                    Me.cbCampo.Items.Add("Código")
                    Me.cbSelector.SelectedIndex = 2

            End Select

            ' Both known contexts add "Nombre" first, so it becomes the default field. With any
            ' other vFormulario the list is empty, this line throws, and the message box shows the
            ' error.
            Me.cbCampo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Cargar_Datos()
        Dim str As String
        Dim losItems As ListViewItem
        Dim vVendedor As Object
        Dim vCliente As Object

        Dim vCampo As String
        Try
            ' "Contenga" matches the text anywhere and "Empiece" only at the start. For example,
            ' "ana" on customer names gives SELECT * FROM tpv_clientes WHERE Nombre LIKE '%ana%'
            ' ORDER BY Nombre.
            Select Case Me.cbSelector.Text
                Case "Contenga"
                    Select Case Me.cbCampo.Text
                        Case "Nombre"
                            ' Sellers keep their name in Descripcion and customers in Nombre, so
                            ' the name field depends on the context.
                            Select Case vFormulario
                                Case "Vendedores-VENTAS"
                                    vCampo = "Descripcion"
                                Case Else
                                    vCampo = "Nombre"
                            End Select
                            str = TextBoxExt_00.Text

                        Case "Código"
                            vCampo = "Codigo"
                            str = TextBoxExt_00.Text
                        Case Else
                    End Select
                    sqlCadena = _
                       "SELECT * FROM " & vFichero & " WHERE " & vCampo & " LIKE '%" & Replace(Replace(str, "\", "\\"), "'", "''") & "%' ORDER BY " & vCampo
                Case "Empiece"
                    Select Case Me.cbCampo.Text
                        Case "Nombre"
                            Select Case vFormulario
                                Case "Vendedores-VENTAS"
                                    vCampo = "Descripcion"
                                Case Else
                                    vCampo = "Nombre"
                            End Select
                            str = TextBoxExt_00.Text
                        Case "Código"
                            vCampo = "Codigo"
                            str = TextBoxExt_00.Text
                        Case Else
                    End Select
                    sqlCadena = _
                       "SELECT * FROM " & vFichero & " WHERE " & vCampo & " LIKE '" & Replace(Replace(str, "\", "\\"), "'", "''") & "%' ORDER BY " & vCampo
                Case "Ver todos"
                    Select Case vFichero
                        Case "tpv_vendedores"
                            vCampo = "Descripcion"
                        Case "tpv_clientes"
                            vCampo = "Nombre"
                    End Select
                    sqlCadena = "SELECT * FROM " & vFichero & " ORDER BY " & vCampo
            End Select

            ' The first table of the result, stored in the shared losDATOS, supplies the rows.
            losDATOS = DATOS_TABLA(sqlCadena)
            ' The list is cleared first so each search replaces the earlier results.
            ListView1.Items.Clear()

            Select Case vFichero
                Case "tpv_vendedores"
                    For Each vVendedor In losDATOS.Tables(0).Rows
                        losItems = New ListViewItem
                        ' The code goes in the first column and the name in subitem 1.
                        ' ListView1_Click reads them back in that order.
                        losItems = New ListViewItem(vVendedor("Codigo").ToString)
                        losItems.SubItems.Add(vVendedor("Descripcion").ToString)
                        ListView1.Items.Add(losItems)
                    Next

                Case "tpv_clientes"
                    For Each vCliente In losDATOS.Tables(0).Rows
                        losItems = New ListViewItem
                        losItems = New ListViewItem(vCliente("Codigo").ToString)
                        losItems.SubItems.Add(vCliente("Nombre").ToString)
                        ListView1.Items.Add(losItems)
                    Next
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim vFormulario As String

        vFormulario = Me.vFormulario

        Select Case vFormulario
            Case "Vendedores-VENTAS"
                ' Owner must be a Ventas form, because the cast targets its labels directly.
                CType(Owner, Ventas).lblCodVendedor.Text = ListView1.SelectedItems(0).Text
                CType(Owner, Ventas).lblVendedor.Text = ListView1.SelectedItems(0).SubItems(1).Text
                Me.Close()
            Case "Clientes-VENTAS"
                CType(Owner, Ventas).lblCodCliente.Text = ListView1.SelectedItems(0).Text
                CType(Owner, Ventas).lblCliente.Text = ListView1.SelectedItems(0).SubItems(1).Text
                Me.Close()
        End Select

    End Sub

    Private Sub TextBoxExt_00_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.Enter
        TextBoxExt_00.SelectAll()
    End Sub

    Private Sub cbSelector_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSelector.SelectedValueChanged
        If Me.cbSelector.Text = "Ver todos" Then
            Me.cbCampo.Enabled = False
            Me.TextBoxExt_00.Enabled = False
            Call Cargar_Datos()
        Else
            Me.cbCampo.Enabled = True
            Me.TextBoxExt_00.Enabled = True
            Me.TextBoxExt_00.Focus()
            Me.TextBoxExt_00.SelectAll()

        End If

    End Sub

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Call Cargar_Datos()
    End Sub


    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Assigning a new comparer makes the list re-sort by the clicked column index.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)

    End Sub


    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        Select Case e.KeyChar
            ' A typed "$" is replaced by the null character, so it never reaches the search text.
            Case "$"
                e.KeyChar = Chr(0)

                Return
            Case Else

        End Select
    End Sub

End Class
