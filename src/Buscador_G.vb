''' <summary>
''' Lets the user search one of several point-of-sale tables and hands the chosen row back to the
''' form that owns this one. The caller sets vFormulario and the Owner before the form loads. Load
''' turns vFormulario into a table name in vFichero, fills the field list and shapes the ListView
''' columns. Cargar_Datos builds SQL from the match mode, field and search text, runs it through
''' DATOS_TABLA and lists the rows. A row click writes the choice into the owning Ventas or Tickets
''' form and closes, and the module-level sqlCadena, losDatos and dbCommand are shared with the rest
''' of the program.
''' </summary>
Public Class Buscador_G

    ''' <summary>
    ''' Table name chosen in Load from vFormulario and read by Cargar_Datos for both the FROM clause
    ''' and the choice of columns to list.
    ''' </summary>
    Private vFichero As String
    ''' <summary>
    ''' Mode key such as "Clientes-VENTAS" that drives every Select Case in this form, so it must be
    ''' set before the form loads and match one of the listed strings exactly.
    ''' </summary>
    Public vFormulario As String
    Public vNString As String

    ''' <summary>
    ''' Sends the cursor back to the search box whenever the form is reactivated, for example after
    ''' the client form opened by btnAnyadir closes.
    ''' </summary>
    Private Sub Buscador_G_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.TextBoxExt_00.Focus()
    End Sub

    Private Sub Buscador2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Docks the form at a fixed screen position near the top-left.
        Me.DesktopLocation = New Point(0, 75)
        Try
            Me.TextBoxExt_00.Focus()
            Me.TextBoxExt_00.SelectAll()
            Select Case vFormulario
                Case "Vendedores-VENTAS"
                    vFichero = "tpv_vendedores"
                    cbCampo.Items.Add("Nombre")
                    cbCampo.Items.Add("Código")
                    ' Setting SelectedIndex raises cbSelector_SelectedValueChanged, so the
                    ' match-mode controls are enabled or disabled by that handler as the form
                    ' loads.
                    Me.cbSelector.SelectedIndex = 2
                Case "Clientes-VENTAS"
                    vFichero = "tpv_clientes"
                    cbCampo.Items.Add("Nombre")
                    cbCampo.Items.Add("Código")
                    Me.cbSelector.SelectedIndex = 2
                    ' Preselects the first field, "Nombre", for this mode only.
                    Me.cbCampo.SelectedIndex = 0
                    ' The add-client button is shown only in this mode, because
                    ' Nuevo_ClienteVentas writes into a Ventas owner's client labels.
                    Me.btnAnyadir.Visible = True
                Case "Clientes-TICKET"
                    vFichero = "tpv_clientes"
                    cbCampo.Items.Add("Nombre")
                    cbCampo.Items.Add("Código")
                    Me.cbSelector.SelectedIndex = 2
                Case "Articulos-VENTAS"
                    vFichero = "tpv_articulos"
                    cbCampo.Items.Add("Código artículo")
                    cbCampo.Items.Add("Descripción")
                    cbCampo.Items.Add("Familia")

                    Me.ListView1.Columns(0).Text = "Cód.Barras"
                    Me.ListView1.Columns(1).Text = "Referencia"
                    ' The designer supplies two columns; a third is added here so the list shows
                    ' barcode, reference and description.
                    Me.ListView1.Columns.Add("Descripción")

                    Me.ListView1.Columns(0).Width = 160
                    Me.ListView1.Columns(1).Width = 160
                    Me.ListView1.Columns(2).Width = 480
                Case "CodArticulos-VENTAS"
                    vFichero = "tpv_articulos"
                    cbCampo.Items.Add("Referencia")
                    cbCampo.Items.Add("Descripción")
                    cbCampo.Items.Add("Categoría")

                    Me.ListView1.Columns(0).Text = "Cód.Barras"
                    Me.ListView1.Columns(1).Text = "Referencia"
                    Me.ListView1.Columns.Add("Descripción")

                    Me.ListView1.Columns(0).Width = 160
                    Me.ListView1.Columns(1).Width = 160
                    Me.ListView1.Columns(2).Width = 480

                    ' This mode opens already searching: "Contenga" on "Descripción" (index 1),
                    ' then a click on Buscar runs Cargar_Datos at once.
                    Me.cbSelector.Text = "Contenga"
                    Me.cbCampo.SelectedIndex = 1
                    Me.btnBuscar.PerformClick()
                Case "Productos-VENTAS"
                    vFichero = "tpv_productos_tienda"
                    cbCampo.Items.Add("ean13")
                    cbCampo.Items.Add("Nombre")

                    Me.ListView1.Columns(0).Text = "ean13"
                    Me.ListView1.Columns(1).Text = "nombre"
                    Me.ListView1.Columns.Add("Id")

                    ' The Id column has zero width so it stays hidden, yet ListView1_Click reads
                    ' it from SubItems(2) to add the product.
                    Me.ListView1.Columns(2).Width = 0
                    Me.cbSelector.SelectedIndex = 2
                Case "Vales-VENTAS"
                    vFichero = "tpv_vales"
                    cbCampo.Items.Add("Código barras")
                    cbCampo.Items.Add("Vale")

                    Me.ListView1.Columns(0).Text = "Cód.Barras"
                    Me.ListView1.Columns(1).Text = "Vale"
                    Me.ListView1.Columns.Add("Total")
                    Me.ListView1.Columns.Add("Cliente")

                    Me.ListView1.Columns(0).Width = 160
                    Me.ListView1.Columns(1).Width = 100
                    Me.ListView1.Columns(2).Width = 100
                    Me.ListView1.Columns(3).Width = 360

                    Me.cbSelector.SelectedIndex = 2
            End Select
            Me.TextBoxExt_00.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each backslash and each single quote so the text can sit inside a quoted SQL
    ''' literal; for example O'Brien becomes O''Brien.
    ''' </summary>
    Private Function EscaparSql(ByVal vTexto As String) As String
        Return Replace(Replace(vTexto, "\", "\\"), "'", "''")
    End Function

    Private Sub Cargar_Datos()
        Dim vValor As String
        Dim vOrden As String
        Try
            ' vOrden is both the filtered column and the sort column, so each field label must map
            ' to a real column of the table in vFichero.
            Select Case Me.cbSelector.Text
                Case "Contenga"
                    Select Case Me.cbCampo.Text
                        Case "Nombre"
                            ' The seller table keeps its name in Descripcion, so "Nombre" maps to
                            ' that column only for sellers.
                            Select Case Me.vFormulario
                                Case "Vendedores-VENTAS"
                                    vOrden = "Descripcion"
                                Case Else
                                    vOrden = "Nombre"
                            End Select
                            vValor = Me.TextBoxExt_00.Text
                        Case "Código"
                            vOrden = "Codigo"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Referencia"
                            vOrden = "referencia"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Descripción"
                            vOrden = "Descripcion"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Categoría"
                            vOrden = "categoria"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Código barras"
                            vOrden = "CodigoBarras"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Vale"
                            vOrden = "Vale"
                            vValor = Me.TextBoxExt_00.Text
                        Case "ean13"
                            vOrden = "ean13"
                            vValor = Me.TextBoxExt_00.Text
                    End Select
                    ' For stores, sellers and vouchers the query also filters by the current
                    ' store, Mod_Variables.nTienda. Example: Clientes-VENTAS, "Nombre", text "ana"
                    ' gives SELECT * FROM tpv_clientes WHERE Nombre LIKE '%ana%' ORDER BY Nombre.
                    Select Case vFormulario
                        Case "Productos-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & "%" & EscaparSql(vValor) & "%" & "' AND tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case "Vendedores-VENTAS", "Vales-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & "%" & EscaparSql(vValor) & "%" & "' AND Tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case Else
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & "%" & EscaparSql(vValor) & "%" & "' ORDER BY " & vOrden
                    End Select
                ' Same as "Contenga" but with the wildcard only at the end, so "ana" matches names
                ' that start with "ana".
                Case "Empiece"
                    Select Case Me.cbCampo.Text
                        Case "Nombre"
                            Select Case Me.vFormulario
                                Case "Vendedores-VENTAS"
                                    vOrden = "Descripcion"
                                Case Else
                                    vOrden = "Nombre"
                            End Select
                            vValor = Me.TextBoxExt_00.Text
                        Case "Código"
                            vOrden = "Codigo"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Referencia"
                            vOrden = "referencia"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Descripción"
                            vOrden = "Descripcion"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Categoría"
                            vOrden = "categoria"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Nombre"
                            vOrden = "nombre"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Código barras"
                            vOrden = "CodigoBarras"
                            vValor = Me.TextBoxExt_00.Text
                        Case "Vale"
                            vOrden = "Vale"
                            vValor = Me.TextBoxExt_00.Text
                        Case "ean13"
                            vOrden = "ean13"
                            vValor = Me.TextBoxExt_00.Text
                    End Select
                    Select Case vFormulario
                        Case "Productos-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & EscaparSql(vValor) & "%" & "' AND tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case "Vendedores-VENTAS", "Vales-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & EscaparSql(vValor) & "%" & "' AND Tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case Else
                            sqlCadena = "SELECT * FROM " & vFichero & " WHERE " & vOrden & " LIKE " & "'" & EscaparSql(vValor) & "%" & "' ORDER BY " & vOrden
                    End Select
                ' Lists every row, sorted by a fixed column chosen from the table rather than from
                ' cbCampo; the store filter still applies to the same modes as above.
                Case "Ver todos"
                    Select Case vFichero
                        Case "tpv_vendedores"
                            vOrden = "Descripcion"
                        Case "tpv_clientes"
                            vOrden = "Nombre"
                        Case "tpv_articulos"
                            vOrden = "Descripcion"
                        Case "tpv_productos", "tpv_productos_tienda"
                            vOrden = "nombre"
                        Case "tpv_vales"
                            vOrden = "Vale"
                    End Select
                    Select Case vFormulario
                        Case "Productos-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " " & "WHERE tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case "Vendedores-VENTAS", "Vales-VENTAS"
                            sqlCadena = "SELECT * FROM " & vFichero & " " & "WHERE Tienda= '" & Mod_Variables.nTienda & "' ORDER BY " & vOrden
                        Case Else
                            sqlCadena = "SELECT * FROM " & vFichero & " " & "ORDER BY " & vOrden
                    End Select
            End Select

            ' Result rows replace the whole list each time, so the previous results are cleared
            ' before the new ones are added.
            losDatos = DATOS_TABLA(sqlCadena)
            Me.ListView1.Items.Clear()

            Select Case vFichero
                Case "tpv_vendedores"
                    ' Each table puts a different column first, and ListView1_Click reads those
                    ' positions back, so the column order here must match that handler.
                    For Each fila As Object In (losDatos.Tables(0).Rows)
                        Dim Lista_Items As New ListViewItem
                        Lista_Items = New ListViewItem(fila("Codigo").ToString)
                        Lista_Items.SubItems.Add(fila("Descripcion").ToString)
                        Me.ListView1.Items.Add(Lista_Items)
                    Next
                Case "tpv_clientes"
                    For Each fila As Object In (losDatos.Tables(0).Rows)
                        Dim Lista_Items As New ListViewItem
                        Lista_Items = New ListViewItem(fila("Codigo").ToString)
                        Lista_Items.SubItems.Add(fila("Nombre").ToString)
                        Me.ListView1.Items.Add(Lista_Items)
                    Next
                Case "tpv_articulos"
                Case "tpv_productos"
                    For Each fila As Object In (losDatos.Tables(0).Rows)
                        Dim Lista_Items As New ListViewItem
                        Lista_Items = New ListViewItem(fila("ean13").ToString)
                        Lista_Items.SubItems.Add(fila("nombre"))
                        Lista_Items.SubItems.Add(fila("id"))
                        Me.ListView1.Items.Add(Lista_Items)
                    Next
                Case "tpv_productos_tienda"
                    For Each fila As Object In (losDatos.Tables(0).Rows)
                        Dim Lista_Items As New ListViewItem
                        Lista_Items = New ListViewItem(fila("ean13").ToString)
                        Lista_Items.SubItems.Add(fila("nombre"))
                        Lista_Items.SubItems.Add(fila("id"))
                        Me.ListView1.Items.Add(Lista_Items)
                    Next
                Case "tpv_vales"
                    For Each fila As Object In (losDatos.Tables(0).Rows)
                        Dim Lista_Items As New ListViewItem
                        Lista_Items = New ListViewItem(fila("CodigoBarras").ToString)
                        Lista_Items.SubItems.Add(fila("Vale"))
                        Lista_Items.SubItems.Add(fila("Total"))
                        ' The voucher table holds a client code, which NOMBRE_CLIENTE turns into a
                        ' display name, one lookup per listed row.
                        Dim nClienteNombre As String = NOMBRE_CLIENTE(fila("Cliente"), "")
                        Lista_Items.SubItems.Add(nClienteNombre)
                        Me.ListView1.Items.Add(Lista_Items)
                    Next
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the clicked row to the owner form according to vFormulario, then closes this form.
    ''' Every branch reads SelectedItems(0), so a row must be selected when the click arrives.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim nPuntos As Integer
        Select Case vFormulario
            Case "Vendedores-VENTAS"
                CType(Me.Owner, Ventas).lblCodVendedor.Text = ListView1.SelectedItems(0).Text
                CType(Me.Owner, Ventas).lblVendedor.Text = ListView1.SelectedItems(0).SubItems(1).Text
                Me.Close()
            Case "Clientes-VENTAS"
                CType(Me.Owner, Ventas).lblCodCliente.Text = ListView1.SelectedItems(0).Text
                CType(Me.Owner, Ventas).lblCliente.Text = ListView1.SelectedItems(0).SubItems(1).Text
                ' The first column holds the client code, which is converted to Integer for the
                ' points lookup.
                nPuntos = PUNTOS_CLIENTE(CInt(ListView1.SelectedItems(0).Text), EurosPuntos)
                ' Money value of the points is points times EurosPuntos; for example 120 points at
                ' 0.05 shows "120 puntos acumulados. 6 €" in the Formato2 format.
                CType(Me.Owner, Ventas).lblPuntos.Text = nPuntos & " puntos acumulados. " & Format(nPuntos * EurosPuntos, Formato2) & " €"
                Me.Close()
            Case "Clientes-TICKET"
                Dim cCodigo As String = ListView1.SelectedItems(0).Text
                ' The ticket's client label is cleared and then set, and an empty code stops here
                ' before anything is saved.
                CType(Me.Owner, Tickets).lblCodCli.Text = ""
                CType(Me.Owner, Tickets).lblCodCli.Text = cCodigo
                If cCodigo = "" Then Exit Sub
                ' Saves the new client on the ticket header identified by the owner's barcode
                ' label, then applies the same client to that ticket's lines below.
                Dim objTicket As New clsTickets(CType(Me.Owner, Tickets).lblnBarras.Text, False)
                objTicket.Cliente = cCodigo
                objTicket.Grabar()
                objTicket = Nothing
                sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET Cliente = ? WHERE BarrasTicket= ?"
                dbCommand.CommandText = sqlCadena
                ' dbCommand is shared, so its old parameters are removed first, and the Finally
                ' clears them again even if the update fails.
                dbCommand.Parameters.Clear()
                ' The statement uses ? markers, so the client parameter must be added before the
                ' barcode parameter to match their order in the SQL.
                Dim pCliente As System.Data.IDbDataParameter = dbCommand.CreateParameter()
                pCliente.ParameterName = "@Cliente"
                pCliente.Value = cCodigo
                dbCommand.Parameters.Add(pCliente)
                Dim pBarras As System.Data.IDbDataParameter = dbCommand.CreateParameter()
                pBarras.ParameterName = "@BarrasTicket"
                pBarras.Value = CType(Me.Owner, Tickets).lblnBarras.Text
                dbCommand.Parameters.Add(pBarras)
                Try
                    dbCommand.ExecuteNonQuery()
                Finally
                    dbCommand.Parameters.Clear()
                End Try
                ' Shows the client name in the fifth column of the ticket row selected in the
                ' owner form, which must have a selected row.
                CType(Me.Owner, Tickets).ListView1.SelectedItems(0).SubItems(4).Text = ListView1.SelectedItems(0).SubItems(1).Text
                Dim objCliente As New clsClientes(cCodigo, False)
                ' Credits the client with the points that PUNTOS_TICKET computes for this ticket.
                objCliente.Acumular_Puntos(PUNTOS_TICKET(CType(Me.Owner, Tickets).lblnBarras.Text))
                Me.Close()
            Case "Articulos-VENTAS", "CodArticulos-VENTAS"
                ' The first column is converted with CInt and passed as the article identifier, so
                ' it must hold a whole number.
                CType(Me.Owner, Ventas).Anyadir_Articulo(CInt(ListView1.SelectedItems(0).Text), 0, "")
                ' Pending window messages are processed before the owner recalculates its total.
                Application.DoEvents()
                CType(Me.Owner, Ventas).Calcular_Total()
                Me.Close()
            Case "Productos-VENTAS"
                ' Products are added by their hidden Id column, not by the ean13 text shown first.
                CType(Me.Owner, Ventas).Anyadir_Articulo(CInt(ListView1.SelectedItems(0).SubItems(2).Text), 0, "")
                Application.DoEvents()
                CType(Me.Owner, Ventas).Calcular_Total()
                Me.Close()
            Case "Vales-VENTAS"
                ' The voucher covers at most the sale amount: a 50 sale with a 30 voucher gives 30
                ' in box 04 and 20 left in box 02, while a 20 sale with a 30 voucher gives 20 and
                ' 0.
                Dim ImporteVenta As Double
                Dim ImporteVale As Double
                ImporteVenta = CType(Me.Owner, Ventas).CurrencyTextBox_00.DecimalValue
                ' The third column holds the voucher total as text, and Double.Parse reads it
                ' using the current culture's number format.
                ImporteVale = Double.Parse(ListView1.SelectedItems(0).SubItems(2).Text)
                If ImporteVenta > ImporteVale Then
                    CType(Me.Owner, Ventas).CurrencyTextBox_04.DecimalValue = CDec(ImporteVale)
                Else
                    CType(Me.Owner, Ventas).CurrencyTextBox_04.DecimalValue = CDec(ImporteVenta)
                End If
                CType(Me.Owner, Ventas).lblnVale.Text = ListView1.SelectedItems(0).SubItems(1).Text
                ' The other payment boxes are set to zero, so the voucher plus box 02 account for
                ' the whole sale.
                CType(Me.Owner, Ventas).CurrencyTextBox_03.DecimalValue = 0.0
                CType(Me.Owner, Ventas).CurrencyTextBox_05.DecimalValue = 0.0
                CType(Me.Owner, Ventas).CurrencyTextBox_06.DecimalValue = 0.0
                CType(Me.Owner, Ventas).CurrencyTextBox_02.DecimalValue = ImporteVenta - CType(Me.Owner, Ventas).CurrencyTextBox_04.DecimalValue
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Selecting all on entry, on focus and on activation means typing replaces the previous search
    ''' text instead of adding to it.
    ''' </summary>
    Private Sub TextBoxExt_00_Enter(sender As Object, e As EventArgs) Handles TextBoxExt_00.Enter
        Me.TextBoxExt_00.SelectAll()
    End Sub

    Private Sub cbSelector_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbSelector.SelectedValueChanged
        If Me.cbSelector.Text = "Ver todos" Then
            Me.cbCampo.Enabled = False
            Me.TextBoxExt_00.Enabled = False
            Me.Cargar_Datos()
            Me.cbSelector.SelectedIndex = 0
            Me.cbCampo.SelectedIndex = 1
        Else
            Me.cbCampo.Enabled = True
            Me.TextBoxExt_00.Enabled = True
            Me.TextBoxExt_00.Focus()
            Me.TextBoxExt_00.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Also triggered by Load in the CodArticulos mode and by every edit of the search box.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Me.Cargar_Datos()
    End Sub
    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Assigning a new comparer built for the clicked column makes the ListView re-sort its
        ' items by that column.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    Private Sub TextBoxExt_00_GotFocus(sender As Object, e As EventArgs) Handles TextBoxExt_00.GotFocus
        Me.TextBoxExt_00.SelectAll()
    End Sub
    Private Sub TextBoxExt_00_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        If (e.KeyChar) = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Searches on every keystroke, so each character typed sends a new query to the database.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_00.TextChanged
        Me.btnBuscar.PerformClick()
    End Sub

    Private Sub btnAnyadir_Click(sender As Object, e As EventArgs) Handles btnAnyadir.Click
        ' The new client form is owned by this form and opened in creation mode through FlagNuevo.
        Dim Nuevo = New Clientes
        Me.AddOwnedForm(Nuevo)
        Nuevo.FlagNuevo = True
        Nuevo.Show()
    End Sub
    ''' <summary>
    ''' Takes a newly created client's code, fills the owning Ventas form's client code and name,
    ''' starts the points label at zero and closes this form.
    ''' </summary>
    Friend Sub Nuevo_ClienteVentas(vCodigo As Integer)
        CType(Me.Owner, Ventas).lblCodCliente.Text = vCodigo
        CType(Me.Owner, Ventas).lblCliente.Text = NOMBRE_CLIENTE(vCodigo, "")
        CType(Me.Owner, Ventas).lblPuntos.Text = "0 puntos acumulados"
        Me.Close()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
