' Lets the sales form park the current ticket lines in tpv_pantallas and restore them later, add a
' line for an uncatalogued product, open a return from a scanned ticket, and run a periodic task
' on Timer1. That task keeps the database connection alive and copies new Prestashop customers
' into tpv_clientes. Every database write goes through the shared dbCommand, and GridControl1
' holds one sale line per row, with seven columns indexed 0 to 6. A screen is saved as one
' tpv_pantallas row per grid line, numbered by Orden. Loading rebuilds the grid in Orden order and
' then deletes the stored screen, so each saved screen can be restored only once.
Imports CButtonLib
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parks the current sale under an identifier the user can edit, then clears the screen. Any
    ''' runtime error, including CInt failing on a non-numeric customer label, jumps to ErrorHandler
    ''' and is only reported with its number.
    ''' </summary>
    Private Sub btnGuardarPantalla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarPantalla.Click
        On Error GoTo ErrorHandler

        Dim Identificador As String
        Dim Texto As String
        Dim i As Integer
        Dim Indice As Integer

        COMPROBAR_CONEXION()

        ' A customer code of 0 means no customer is attached, so the suggested identifier leaves
        ' out the "para <cliente>" part. With a customer and 3 rows it reads like "<vendedor> para
        ' <cliente> a las 10:15 con 3 lineas".
        If CInt(lblCodCliente.Text) <> 0 Then
            Texto = lblVendedor.Text & " para " & lblCliente.Text & " a las " & Format(Now, "HH:mm") & " con " & GridControl1.RowCount & " lineas"

        Else
            Texto = lblVendedor.Text & " a las " & Format(Now, "HH:mm") & " con " & GridControl1.RowCount & " lineas"
        End If

        Identificador = InputBox("Introduzca identificador de pantalla", "Guardar pantalla", Texto)

        ' InputBox returns an empty string when cancelled, so nothing is written and the grid is
        ' left untouched.
        If Trim(Identificador) = "" Then Exit Sub

        ' Data rows start at 1. Orden = i records each line's position, which lets
        ' btnCargarPantalla_Click rebuild the same sequence with ORDER BY Orden; 3 rows are
        ' written as Orden 1, 2 and 3.
        For i = 1 To GridControl1.RowCount

            ' Tienda and Orden are built into the text, and every other value is bound to a ?
            ' marker. The parameters below are therefore added in exactly the order the markers
            ' appear.
            dbCommand.CommandText = "INSERT INTO tpv_pantallas SET Tienda= '" & nTienda & "',Identificador= ?,Orden= " & i & ",Grid0= ?,Grid1= ?,Grid2= ?,Grid3= ?,Grid4= ?,Grid5= ?,Grid6= ?,CodCliente= ?,CodVendedor= ?"
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("Identificador", Identificador)
            For Indice = 0 To 6
                ' Prefixing with "" turns an empty cell into an empty string, so each of the seven
                ' columns is stored as text in Grid0 to Grid6.
                dbCommand.Parameters.AddWithValue("Grid" & Indice, "" & GridControl1.Item(i, Indice).CellValue)
            Next
            ' Every row gets the same customer and vendor codes, which is why the loader can take
            ' them from any row.
            dbCommand.Parameters.AddWithValue("CodCliente", lblCodCliente.Text)
            dbCommand.Parameters.AddWithValue("CodVendedor", lblCodVendedor.Text)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            Application.DoEvents()
        Next

        ' The panel is hidden and the grid cleared only after all rows were inserted, because an
        ' error skips straight to ErrorHandler.
        PanelPantallas.Visible = False

        Limpiar_Pantalla()

        TextBoxExt_00.Focus()
        Exit Sub


ErrorHandler:

        MsgBox(Err.Description & " " & Err.Number)
    End Sub
    ''' <summary>
    ''' Restores a parked screen chosen in lvPantallas into an emptied grid, recalculates the total
    ''' and then removes that screen from storage.
    ''' </summary>
    Private Sub btnCargarPantalla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarPantalla.Click

        On Error GoTo ErrorHandler

        Dim dsPantalla As DataSet
        Dim Linea As Object
        Dim i As Integer
        Dim PuntosTotal As Integer

        ' When nothing is selected, SelectedItems.Item(0) raises error 5 before this test
        ' completes, and ErrorHandler turns that into the same selection message.
        If Not lvPantallas.SelectedItems.Item(0).Selected Then
            MessageBox.Show("Seleccione la pantalla que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Any lines already in the grid are discarded before the stored ones are appended.
        Limpiar_Pantalla()
        Dim Identificador As String = lvPantallas.SelectedItems.Item(0).Text

        ' The identifier is placed inside a quoted SQL literal, so backslashes are doubled and
        ' single quotes doubled. For example, O'Neil becomes O''Neil.
        dsPantalla = DATOS_TABLA("SELECT * FROM tpv_pantallas WHERE Tienda= '" & nTienda & "' AND Identificador= '" & Replace(Replace(Identificador, "\", "\\"), "'", "''") & "' ORDER BY Orden")

        If dsPantalla.Tables.Item(0).Rows.Count > 0 Then
            For Each Linea In dsPantalla.Tables.Item(0).Rows
                Foto_Venta(Linea("Grid1"))

                ' Each stored row appends one grid row, and the new row's index equals the updated
                ' RowCount.
                GridControl1.RowCount = GridControl1.RowCount + 1
                GridControl1.Item(GridControl1.RowCount, 0).Text = Linea("Grid0")
                GridControl1.Item(GridControl1.RowCount, 1).Text = Linea("Grid1")
                GridControl1.Item(GridControl1.RowCount, 2).Text = Linea("Grid2")
                ' The stored text is parsed with the current culture. A value that fails to parse
                ' raises an error, leaving the grid partly filled and the stored screen not
                ' deleted.
                GridControl1.Item(GridControl1.RowCount, 3).CellValue = Double.Parse(Linea("Grid3"))
                GridControl1.Item(GridControl1.RowCount, 4).CellValue = Double.Parse(Linea("Grid4"))
                GridControl1.Item(GridControl1.RowCount, 5).CellValue = Integer.Parse(Linea("Grid5"))
                GridControl1.Item(GridControl1.RowCount, 6).CellValue = Double.Parse(Linea("Grid6"))
                lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(Linea("Grid1"), "", "")
                lblStockRemoto.Visible = True
                lblTemporada.Visible = False

                ' Vendor and customer are reassigned on every row, and the last row's values
                ' stand. Save wrote the same codes on every row, so these values agree.
                lblCodVendedor.Text = Linea("CodVendedor")
                lblVendedor.Text = NOMBRE_VENDEDOR(lblCodVendedor.Text)

                lblCodCliente.Text = Integer.Parse(Linea("CodCliente"))


                lblCliente.Text = NOMBRE_CLIENTE(lblCodCliente.Text, "")
                PuntosTotal = PUNTOS_CLIENTE(lblCodCliente.Text, EurosPuntos)
                ' Money shown is PuntosTotal * EurosPuntos formatted with Formato2. For example,
                ' 200 points at an EurosPuntos of 0.05 shows 10 €.
                lblPuntos.Text = PuntosTotal & " puntos acumulados. " & Format(PuntosTotal * EurosPuntos, Formato2) & " €"

                Application.DoEvents()

            Next
        End If

        dsPantalla = Nothing
        Calcular_Total()

        ' Selects and scrolls to the last restored line. The quantity box is then reset to 1 and
        ' the code boxes are cleared, ready for the next article.
        GridControl1.Selections.Clear()
        GridControl1.Selections.Add(GridRangeInfo.Row(GridControl1.RowCount))
        GridControl1.ScrollCellInView(GridRangeInfo.Row(GridControl1.RowCount))

        CurrencyTextBox_01.DecimalValue = 1
        TextBoxExt_00.Text = ""
        TextBoxExt_01.Text = ""
        TextBoxExt_00.Focus()

        PanelPantallas.Visible = False

        ' The delete runs last, so any failure while loading leaves the saved screen available for
        ' another attempt.
        dbCommand.CommandText = "DELETE FROM tpv_pantallas WHERE Tienda= ? AND Identificador= ?"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Tienda", nTienda)
        dbCommand.Parameters.AddWithValue("Identificador", Identificador)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()

        Exit Sub


ErrorHandler:

        ' Error 5 is what the empty SelectedItems.Item(0) access produces, so it is reported as a
        ' missing selection rather than a raw error.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione la pantalla que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MsgBox(Err.Description & " " & Err.Number)


    End Sub
    ''' <summary>
    ''' Appends a sale line for a product that has no code. Columns 0 and 1 are set to 0, the
    ''' description and price are typed in, the quantity comes from CurrencyTextBox_01, and columns
    ''' 5 and 6 are set to 0.
    ''' </summary>
    Private Sub Anyadir_Prod_Temporal()

        Dim Descripcion As String
        Dim Precio As Double
        Dim Codigo As Integer
        Dim Contador As Integer

        Dim dsFlagCantidadCero As DataSet
        Dim LineaFlagCantidadCero As DataRow
        Dim FlagCantidadCero As Integer

        Dim Flag As Boolean

        ' A quantity of 0 is allowed only after the user confirms it.
        If CurrencyTextBox_01.DecimalValue = 0 Then
            If MessageBox.Show("¿Desea añadir un producto con cantidad 0 ?", "Posible error", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If

        ' Image.FromFile raises an exception if sin_imagen.jpg is absent from the application
        ' folder.
        Foto_articulo.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "sin_imagen.jpg"))

        Descripcion = InputBox("Introduzca descripción:", "Producto 0", "Producto 0")
        If Trim(Descripcion) = "" Then Exit Sub


        Dim Texto As String
        Texto = InputBox("Introduzca precio:", "Precio", "0,00")
        If Not IsNumeric(Texto) Then Exit Sub

        ' Dots are turned into commas before parsing. A typed 12.50 becomes 12,50, which parses as
        ' 12.5 where the comma is the decimal separator. Cancelling or entering non-numeric text
        ' adds nothing.
        If Not Double.TryParse(Replace(Texto, ".", ","), Precio) Then Exit Sub

        GridControl1.RowCount = GridControl1.RowCount + 1
        GridControl1.Item(GridControl1.RowCount, 0).Text = 0
        GridControl1.Item(GridControl1.RowCount, 1).Text = 0
        GridControl1.Item(GridControl1.RowCount, 2).Text = Descripcion
        GridControl1.Item(GridControl1.RowCount, 3).CellValue = CurrencyTextBox_01.DecimalValue
        GridControl1.Item(GridControl1.RowCount, 4).CellValue = Precio
        GridControl1.Item(GridControl1.RowCount, 5).CellValue = 0
        GridControl1.Item(GridControl1.RowCount, 6).CellValue = 0
        lblStockRemoto.Text = "Stock: " & 0
        lblStockRemoto.Visible = True
        lblTemporada.Text = "Temporada: "
        lblTemporada.Visible = True

        ' The total is recalculated only after the new row has been filled.
        Calcular_Total()

        PanelAtributos.Visible = False

        Fin_Anyadir_Articulo()
    End Sub
    Private Sub btnTickets_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTickets.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Reads a ticket barcode, checks that the ticket exists, and opens the Tickets form owned by
    ''' this form. FlagCargarAuto is set to the code so that form can load it.
    ''' </summary>
    Private Sub btnDevolucionTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevolucionTicket.Click

        Dim CodTicket As String
        Dim Ticket As clsTickets
        Dim FormTicket As Tickets
        CodTicket = InputBox("Lea código de barras del ticket", "Devoluciones")

        If Trim(CodTicket) = "" Then Exit Sub
        ' Every $ is stripped from the scanned text. For example, $123$ becomes 123.
        CodTicket = Replace(CodTicket, "$", "")

        Ticket = New clsTickets(CodTicket, False)


        ' An unknown code stops here with an error message, and no Tickets form is opened.
        If Not Ticket.TicketExistente Then
            MessageBox.Show("Ticket inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Ticket = Nothing
            Exit Sub
        End If
        Ticket = Nothing

        FormTicket = New Tickets
        Me.AddOwnedForm(FormTicket)
        FormTicket.FlagCargarAuto = CodTicket
        FormTicket.Show()

    End Sub

    ''' <summary>
    ''' Timer1 is disabled for the whole run and re-enabled in Finally. Ticks therefore cannot
    ''' overlap while DoEvents lets the message loop run, and the timer restarts even when an
    ''' exception escapes, since there is no Catch.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '                      RUTINA PARA MANTENER ACTIVA LA CONEXIÓN

        Timer1.Enabled = False

        Try
        ' If another operation touched the database since the last tick, only the flag is reset.
        ' Otherwise tpv_log is emptied and given one row with the current time, so it holds at
        ' most one row after each tick.
        If FlagOperacionRealizada Then
            FlagOperacionRealizada = False
        Else
            dbCommand.CommandText = "DELETE FROM tpv_log"
            dbCommand.ExecuteNonQuery()

            Application.DoEvents()

            dbCommand.CommandText = "INSERT INTO tpv_log SET hora='" & Format(Now, "HH:mm:ss") & "'"
            dbCommand.ExecuteNonQuery()
        End If

        '                                         PRESTASHOP 

        Dim dsTablaPrestashop As DataSet
        Dim Apellidos As String
        Dim Nombre As String
        Dim Direccion As String
        Dim Direccion2 As String
        Dim Telefono1 As String
        Dim Telefono2 As String
        Dim Dni As String
        Dim Poblacion As String
        Dim CodigoPostal As String
        Dim Mail As String

        dsTablaPrestashop = New DataSet
        ' The Prestashop sync runs only when the orders table with prefix PrefijoBDAPS, together
        ' with its id_order column, exists in schema BaseDeDatos. A non-zero row count counts as
        ' True.
        dsTablaPrestashop = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= '" & PrefijoBDAPS & "_orders' AND COLUMN_NAME= 'id_order' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If dsTablaPrestashop.Tables.Item(0).Rows.Count Then
            'Hay presta

            Dim dsPrestashop As DataSet
            Dim LineaPrestashop As DataRow
            Dim NumeroPedidoOriginal As Integer
            Dim NumeroPedidoPresta As Integer
            Dim CodigoClienteAPS As Integer

            dsPrestashop = New DataSet
            ' n_pedido is the last order number already processed. It stays 0 when tpv_parametros
            ' has no row.
            dsPrestashop = DATOS_TABLA("SELECT n_pedido FROM tpv_parametros")
            If dsPrestashop.Tables.Item(0).Rows.Count > 0 Then
                LineaPrestashop = dsPrestashop.Tables(0).Rows(0)
                NumeroPedidoOriginal = CInt(LineaPrestashop("n_pedido"))
            End If
            dsPrestashop = Nothing

            ' MAX(id_order) is NULL on an empty orders table, which is treated as 0.
            dsPrestashop = DATOS_TABLA("SELECT MAX(id_order) AS MAXIMO FROM " & PrefijoBDAPS & "_orders")
            If dsPrestashop.Tables.Item(0).Rows.Count > 0 Then
                LineaPrestashop = dsPrestashop.Tables(0).Rows(0)
                If IsDBNull(LineaPrestashop("MAXIMO")) Then
                    NumeroPedidoPresta = 0
                Else
                    NumeroPedidoPresta = LineaPrestashop("MAXIMO")
                End If
            Else
                NumeroPedidoPresta = 0
            End If


            Dim TextoInicial As String
            If NumeroPedidoPresta <> NumeroPedidoOriginal Then

                'Si hay nuevo cliente

                Dim i As Integer

                TextoInicial = lblPedidosPendientes.Text
                lblPedidosPendientes.Text = "COMPROBANDO NUEVOS PEDIDOS. ESPERE..."
                lblPedidosPendientes.Visible = True
                Application.DoEvents()


                ' Orders are scanned from n_pedido through the newest inclusive. With n_pedido 10
                ' and a newest order of 13, orders 10 to 13 are read and the loop leaves i at 14.
                For i = NumeroPedidoOriginal To NumeroPedidoPresta
                    ' Order ids that no longer exist are skipped.
                    dsPrestashop = DATOS_TABLA("SELECT id_customer FROM " & PrefijoBDAPS & "_orders WHERE id_order=" & i)
                    If dsPrestashop.Tables.Item(0).Rows.Count > 0 Then
                        LineaPrestashop = dsPrestashop.Tables(0).Rows(0)
                        CodigoClienteAPS = CInt(LineaPrestashop("id_customer"))
                        dsPrestashop = Nothing

                        lblPedidosPendientes.Text = "COMPROBANDO PEDIDOS " & i & ". ESPERE..."
                        Application.DoEvents()

                        dsPrestashop = DATOS_TABLA("SELECT id_customer, firstname, lastname, email FROM " & PrefijoBDAPS & "_customer WHERE id_customer=" & CodigoClienteAPS)
                        If dsPrestashop.Tables.Item(0).Rows.Count > 0 Then
                            'Hay cliente
                            LineaPrestashop = dsPrestashop.Tables(0).Rows(0)
                            ' The customer id is the fallback for Nif. It is overwritten by the
                            ' address dni, and restored if that dni is blank.
                            Dni = LineaPrestashop("id_customer")

                            ' Single quotes in names and addresses are replaced by ´.
                            Nombre = Replace(Trim(LineaPrestashop("firstname") & " " & LineaPrestashop("lastname")), "'", "´")
                            Mail = LineaPrestashop("email")

                            Direccion = ""
                            Direccion2 = ""
                            CodigoPostal = ""
                            Telefono1 = ""
                            Telefono2 = ""
                            Poblacion = ""
                            ' Only the first address row of the customer is used. Without an
                            ' address, those fields stay empty.
                            dsPrestashop = DATOS_TABLA("SELECT id_address, lastname, firstname, address1, address2, postcode, city, phone, phone_mobile, dni FROM " & PrefijoBDAPS & "_address WHERE id_customer= " & CodigoClienteAPS)
                            If dsPrestashop.Tables.Item(0).Rows.Count > 0 Then

                                LineaPrestashop = dsPrestashop.Tables(0).Rows(0)

                                Direccion = Replace("" & LineaPrestashop("address1"), "'", "´")
                                Direccion2 = Replace("" & LineaPrestashop("address2"), "'", "´")
                                CodigoPostal = "" & LineaPrestashop("postcode")
                                Dni = "" & LineaPrestashop("dni")
                                Telefono2 = "" & LineaPrestashop("phone")
                                Telefono1 = "" & LineaPrestashop("phone_mobile")
                                Poblacion = Replace("" & LineaPrestashop("city"), "'", "´")
                            End If
                            dsPrestashop = Nothing

                            If Trim(Dni) = "" Then Dni = CodigoClienteAPS

                            ' Prestashop id_customer is used directly as the tpv_clientes Codigo.
                            dsPrestashop = DATOS_TABLA("SELECT Nombre FROM tpv_clientes WHERE Codigo= " & CodigoClienteAPS)
                            If dsPrestashop.Tables(0).Rows.Count > 0 Then
                                'SI HAY
                                LineaPrestashop = dsPrestashop.Tables(0).Rows(0)

                                ' The same code with the same name means the customer was already
                                ' imported. A different name is only reported, and nothing is
                                ' inserted.
                                If LineaPrestashop("Nombre") = Nombre Then Continue For
                                MessageBox.Show("En la base de datos ya exite un cliente " & LineaPrestashop("Nombre") & " con código " & CodigoClienteAPS & vbCrLf & vbCrLf & "Ha habido un error al intentar grabar el cliente " & Nombre & " con el mismo código desde Prestashop." & vbCrLf & vbCrLf & "Para solucionar esto, debe borrar el cliente desde su programa tpv, y crearlo con otro número. Recuerde que se recomienda desde parámetros, colocar a partir de 900.000 para nuevos clientes", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                'El cliente no está en la tabla clientes, y hay que grabarlo

                                dbCommand.CommandText = "INSERT INTO tpv_clientes SET Codigo=" & CodigoClienteAPS & ",Nif=?,Nombre=?,Direccion=?,Direccion2=?,CPostal=?,Poblacion=?,Mail=?,Telefono1=?,Telefono2=?"
                                dbCommand.Parameters.Clear()
                                dbCommand.Parameters.AddWithValue("Nif", Dni)
                                dbCommand.Parameters.AddWithValue("Nombre", Nombre)
                                dbCommand.Parameters.AddWithValue("Direccion", "" & Direccion)
                                dbCommand.Parameters.AddWithValue("Direccion2", "" & Direccion2)
                                dbCommand.Parameters.AddWithValue("CPostal", "" & CodigoPostal)
                                dbCommand.Parameters.AddWithValue("Poblacion", "" & Poblacion)
                                dbCommand.Parameters.AddWithValue("Mail", "" & Mail)
                                dbCommand.Parameters.AddWithValue("Telefono1", "" & Telefono1)
                                dbCommand.Parameters.AddWithValue("Telefono2", "" & Telefono2)
                                dbCommand.ExecuteNonQuery()
                                dbCommand.Parameters.Clear()
                            End If
                            dsPrestashop = Nothing

                            ' Continue For skips this restore, so the label is also restored once
                            ' the loop ends.
                            lblPedidosPendientes.Text = TextoInicial
                        Else
                            Continue For
                        End If

                    Else
                        'No hay cliente
                        Continue For
                    End If
                Next
                lblPedidosPendientes.Text = TextoInicial
                ' i - 1 is the last order scanned, 13 in the example above, and it becomes the
                ' starting point for the next tick.
                dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET n_pedido =" & i - 1
                dbCommand.ExecuteNonQuery()
            End If
        End If

        dsTablaPrestashop = Nothing

        Finally
            Timer1.Enabled = True
        End Try
    End Sub

    Private Sub TextBoxExt_00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged

    End Sub

    Private Sub btnArticulosMenos_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulosMenos.ClickButtonArea
    End Sub

    Private Sub btnAbrirCajon_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Closes the quantity panel without changing the line.
    ''' </summary>
    Private Sub btnCerrarPanelUnidades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrarPanelUnidades.Click
        PanelUnidades.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the quantity panel for the current line. It refuses row 0 and rows whose column 0 is
    ''' empty.
    ''' </summary>
    Private Sub btnUnidades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnidades.Click

        If GridControl1.CurrentCell.RowIndex = 0 Or GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue = "" Then
            MessageBox.Show("Seleccione línea para cambiar la cantidad", "Selección", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If

        ' The panel starts from the line's current quantity in column 3. SelectAll lets a typed
        ' value replace it.
        CurrencyTextBox_12.DecimalValue = CDec(GridControl1.Item(GridControl1.CurrentCell.RowIndex, 3).CellValue)
        PanelUnidades.Visible = True
        CurrencyTextBox_12.SelectAll()
        CurrencyTextBox_12.Focus()
    End Sub
End Class
