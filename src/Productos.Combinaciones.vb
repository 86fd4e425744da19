' Generates and stores attribute combinations for the product loaded in the Productos form, and
' handles the form's buttons for adding, deleting and duplicating combinations, stepping between
' products and placing a product in every store. Crear_Combi walks the group headers and values in
' lvGenerador recursively, building a description in vCadena and the id arrays LosAtributos and
' LosGAtributos. It writes each finished combination to tpv_productos_combinacion and
' tpv_productos_atributos and lists it in lvAtributos. The handlers act on cProducto and the
' form's controls, read through DATOS_TABLA and write through the shared dbCommand. Crear_Combi
' and btnDuplicar_Click both take a new combination id as one above the current maximum in
' tpv_productos_combinacion.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Diagnostics.Process
Imports Excel
Partial Public Class Productos
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each call handles one group of lvGenerador, starting at Pos and never reading past vUltimo.
	''' It picks each selected value of the group in turn and recurses for the groups that follow.
	''' EsFinal is set when the scan runs off the end without finding another value. vCadena carries
	''' the description built by the outer levels and is restored after each value.
	''' </summary>
	Private Sub Crear_Combi(ByRef EsFinal As Boolean, ByVal vUltimo As Integer, ByVal Pos As Integer, ByRef vCadena As String)
		Dim vCadena_ant As String
		Dim lvItem As New ListViewItem
		Dim YaExiste As Boolean
		Dim Ctran As Integer
		Dim nMaxCombi As Integer
		Dim vTexto As String
		Dim vAccionCombi As String
		Dim hr1 As DataRow
		Dim sv As Integer
		Dim nAtr_ant As Integer
		Dim lvLista As DataSet

		vAccionCombi = ""

		YaExiste = False

		If Pos > vUltimo Then Exit Sub

BLIN2:
		' Skips value rows, which have empty Text, until it reaches the next group header. If none
		' is left before vUltimo, the chain ends through EsFinal.
		Do While True
			If lvGenerador.Items(Pos).Text <> "" Then Exit Do
			If Pos >= vUltimo Then
				EsFinal = True
				Exit Sub
			End If
			Pos = Pos + 1
		Loop

		vTexto = lvGenerador.Items(Pos).Text

ANTIG:
		If Pos > vUltimo Then Exit Sub
		Do While True
			If lvGenerador.Items(Pos).Selected = True Then

				vCadena_ant = vCadena
				nAtr_ant = LosAtributos.GetLength(0)
				' For header "Talla" and value "M", a vCadena of "Color: Rojo | " becomes "Color:
				' Rojo | Talla: M | ".
				vCadena = vCadena & vTexto & ": " & lvGenerador.Items(Pos).SubItems(1).Text & " | "

				'Si ya existe el atributo no lo incluyo
				For sv = 0 To LosAtributos.GetLength(0) - 1
					' Matches the value by both attribute id and group id, so the same value
					' already picked by an outer level is not stored twice. The description is
					' still extended.
					If LosAtributos(sv) = ID_ATRIBUTO(lvGenerador.Items(Pos).SubItems(1).Text, vTexto) And LosGAtributos(sv) = ID_GATRIBUTO(vTexto) Then
						GoTo atras
					End If
				Next
				' The new upper bound is the old length plus one, so each array grows by two and
				' only its last slot is filled. The insert loop further down writes only entries
				' that are not empty.
				ReDim Preserve LosAtributos(LosAtributos.GetLength(0) + 1)
				ReDim Preserve LosGAtributos(LosGAtributos.GetLength(0) + 1)
				LosAtributos(LosAtributos.GetLength(0) - 1) = ID_ATRIBUTO(lvGenerador.Items(Pos).SubItems(1).Text, vTexto)
				LosGAtributos(LosGAtributos.GetLength(0) - 1) = ID_GATRIBUTO(vTexto)
atras:
				' FlagDibujar marks a value that has been picked but not yet written as part of a
				' combination.
				FlagDibujar = True
				Exit Do
			End If

			If Pos >= vUltimo Then
				If YaExiste = True Then Exit Sub
				EsFinal = True
				Exit Do
			End If

			' YaExiste is True once this level has handled a value. Meeting the next header then
			' means this group has no more values, so the level returns.
			If YaExiste = True Then
				'se ha cambiado la cabecera y ahora hay varios articulos
				If lvGenerador.Items(Pos).Text <> "" Then
					Exit Sub
				End If
			End If
			Pos = Pos + 1
		Loop

		If EsFinal = True Then Exit Sub
		' Recurses into the following groups. If a deeper level wrote the combination, it cleared
		' FlagDibujar, so this level writes nothing for this value.
		Crear_Combi(EsFinal, vUltimo, Pos + 1, vCadena)
		' The next pass from ANTIG resumes after the value just used.
		Pos = Pos + 1

		'LUEGO PARA CADA ARTICULO MARCADO
		If FlagDibujar = True Then

			'ELIMINO EL ULTIMO | DE vCadena
			vCadena = Mid(vCadena, 1, Len(vCadena) - 3)
			' Reached only when no deeper level wrote, so vCadena, trimmed just above, is the full
			' description, e.g. "Color: Rojo | Talla: M". Ctran stays 1 only when the combination
			' table has no rows.
			Ctran = 1

			'SI YA EXISTIA EL ARTICULO NO LO AÑADO OTRA VEZ
			lvLista = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto= " & cProducto.Id & " AND descripcion= '" & MySqlHelper.EscapeString(vCadena) & "'")
			' A product-attribute row with the same description for this product means the
			' combination exists already, so nothing is added.
			If lvLista.Tables(0).Rows.Count > 0 Then
				lvLista = Nothing
			Else
				lvLista = Nothing

				'Miramos si hay combinaciones creadas
				lvLista = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_combinacion")
				If lvLista.Tables(0).Rows.Count > 0 Then
					lvLista = Nothing

					'calculamos id_combinacion
					lvLista = DATOS_TABLA("SELECT MAX(id_combinacion) AS MAXIMO FROM tpv_productos_combinacion")
					If lvLista.Tables(0).Rows.Count > 0 Then
						hr1 = lvLista.Tables(0).Rows(0)
						' If the current maximum is 41, the new combination gets 42.
						Ctran = hr1.Item("MAXIMO") + 1
					End If
					lvLista = Nothing
				End If
				lvLista = Nothing

				' The list row shows the id, the description, "xxxx" as barcode and "0,00" as
				' price. These match the placeholder barcode written to the database below.
				lvItem = New ListViewItem(Ctran)
				lvItem.SubItems.Add(vCadena)
				lvItem.SubItems.Add("xxxx")
				lvItem.SubItems.Add("0,00")
				lvAtributos.Items.Add(lvItem)
				colorearListView(lvAtributos)

				' Clearing FlagDibujar stops the outer levels from writing their shorter prefixes
				' as they unwind. It is set again only when a level picks another value.
				FlagDibujar = False
				FlagAlgunaSeleccion = True

				'Añadir a BD
				For fd As Integer = 0 To LosAtributos.GetLength(0) - 1
					' Writes one row per stored attribute and group pair, all sharing Ctran.
					If LosGAtributos(fd) <> "" And LosAtributos(fd) <> "" Then
						dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET " & "id_combinacion=" & Ctran & "," & "id_atributo=" & LosAtributos(fd) & "," & "id_gatributo=" & LosGAtributos(fd)
						dbCommand.ExecuteNonQuery()
						Application.DoEvents()
					End If
				Next
				' The new row takes quantity 1 and the product's current price. The description is
				' passed as a parameter. Clearing parameters before and after matters because
				' dbCommand is shared, and leftover parameters would stay attached to the next
				' command.
				dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET " & "id_producto=" & cProducto.Id & "," & "id_combinacion=" & Ctran & "," & "descripcion=?," & "ean13='xxxx'," & "cantidad=" & 1 & "," & "precio=" & MySqlNumero(cProducto.Precio)
				dbCommand.Parameters.Clear()
				dbCommand.Parameters.AddWithValue("descripcion", vCadena)
				dbCommand.ExecuteNonQuery()
				dbCommand.Parameters.Clear()
			End If

		End If
		' Undoes this value's part of the description and ids, so the next selected value in the
		' group starts from the same prefix that this call received.
		vCadena = vCadena_ant
		' Shrinks both arrays back to their length before this value, keeping the ids of the
		' outer groups.
		ReDim Preserve LosAtributos(nAtr_ant - 1)
		ReDim Preserve LosGAtributos(nAtr_ant - 1)
		EsFinal = False
		' With YaExiste set, the return to ANTIG stops at the next header instead of crossing into
		' another group.
		YaExiste = True
		GoTo ANTIG

	End Sub


	Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click


		Dim MyResultado As DialogResult
		Dim lvItem As ListViewItem

		' Any runtime error jumps to LLL, which shows its description and number. Rows inserted
		' before the error remain.
		On Error GoTo LLL

		' Looks the typed barcode up first. A barcode already used by any product's attribute is
		' refused and left selected for editing.
		Dim oProducto As New clsProductos(txtBarrasAtr.Text, 0, False)
		If oProducto.ProductosExistente Then
			MessageBox.Show("Código de barras existente para el atributo " & oProducto.DescripAttr & " del producto " & oProducto.Nombre, "Existente", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			oProducto = Nothing
			txtBarrasAtr.SelectAll()
			txtBarrasAtr.Focus()
			Exit Sub
		End If
		oProducto = Nothing


		' An empty combination label becomes 0 and an empty quantity label becomes 1 before both
		' go into the SQL.
		If lblnCombi.Text = "" Then lblnCombi.Text = 0
		If lblCantidadAttr.Text = "" Then lblCantidadAttr.Text = 1
		' Description and barcode go in as parameters. Quantity and price are formatted through
		' MySqlNumero.
		sqlCadena = "INSERT INTO tpv_productos_atributos SET " & "id_producto=" & cProducto.Id & "," & "id_combinacion=" & lblnCombi.Text & "," & "descripcion=?," & "ean13=?," & "cantidad=" & MySqlNumero(lblCantidadAttr.Text) & "," & "precio=" & MySqlNumero(CurrencyPVPatr.DecimalValue)
		dbCommand.CommandText = sqlCadena
		dbCommand.Parameters.Clear()
		dbCommand.Parameters.AddWithValue("descripcion", lblDescripcion.Text)
		dbCommand.Parameters.AddWithValue("ean13", txtBarrasAtr.Text)
		dbCommand.ExecuteNonQuery()
		dbCommand.Parameters.Clear()

		lvItem = New ListViewItem

		lblEan13.Text = txtBarrasAtr.Text
		' Lists the new row with the values just inserted, then clears the inputs for the next
		' entry.
		lvItem = New ListViewItem(lblnCombi.Text)
		lvItem.SubItems.Add(lblDescripcion.Text)
		lvItem.SubItems.Add(txtBarrasAtr.Text)

		lvItem.SubItems.Add(CurrencyPVPatr.DecimalValue)
		lvAtributos.Items.Add(lvItem)
		colorearListView(lvAtributos)

		lblDescripcion.Text = ""
		txtBarrasAtr.Text = ""
		CurrencyPVPatr.DecimalValue = 0

		Exit Sub
LLL:
		MsgBox(Err.Description & " " & Err.Number)
	End Sub

	Private Sub btnBorrarAtr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarAtr.Click
		Dim MyResultado As DialogResult
		' Asks first; answering No leaves the database untouched.
		MyResultado = MessageBox.Show("¿Desea eliminar este atributo?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If MyResultado = System.Windows.Forms.DialogResult.No Then Exit Sub
		' Matches on id_combinacion and on the current product, so other products' rows with that
		' id stay. Int32.Parse raises if the label is empty or not numeric.
		dbCommand.CommandText = "DELETE FROM tpv_productos_atributos " & "WHERE id_combinacion= " & Int32.Parse(lblnCombi.Text) & " AND id_producto= " & cProducto.Id
		dbCommand.ExecuteNonQuery()
		Application.DoEvents()
		lblDescripcion.Text = ""
		txtBarrasAtr.Text = ""
		CurrencyPVPatr.DecimalValue = 0
	End Sub


	Private Sub lvAtributos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvAtributos.SelectedIndexChanged

	End Sub


	''' <summary>
	''' Setting KeyChar to the null character stops "$" from being typed into the barcode box.
	''' </summary>
	Private Sub txtBarrasAtr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarrasAtr.KeyPress
		If CStr(e.KeyChar) = "$" Then
			e.KeyChar = ChrW(0)
		End If
	End Sub

	Private Sub txtBarrasAtr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarrasAtr.TextChanged

	End Sub

	Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

	End Sub

	Private Sub btnDuplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicar.Click
		Dim Barras As String
		Dim Nprod As Integer
		Dim combi As Integer
		Dim LaDesc As String
		Dim nMaxCombi As Integer
		Dim hr1 As DataRow
		Dim lvLista As DataSet
		Dim lvCombi As DataSet

		' Duplication needs a loaded product to copy from.
		If IsNothing(cProducto) = True Then
			MessageBox.Show("Seleccione artículo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If

		Dim MyResultado As DialogResult
		MyResultado = MessageBox.Show("¿Está seguro que desea duplicar el producto?", "Duplicar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If MyResultado = System.Windows.Forms.DialogResult.No Then Exit Sub

		' The new product's barcode is the current time as two-digit day, month and year followed
		' by hours, minutes and seconds, twelve digits in all. Leer_Registro uses it at the end to
		' show the copy.
		Barras = Format(Now, "ddMMyyHHmmss").ToString
		Dim oProducto As New clsProductos(Barras, 0, True)


		oProducto.Nombre = cProducto.Nombre
		oProducto.Precio = cProducto.Precio
		oProducto.Categoria = cProducto.Categoria
		oProducto.Proveedor = cProducto.Proveedor
		oProducto.IVA = cProducto.IVA
		oProducto.Cantidad = cProducto.Cantidad
		oProducto.Coste = cProducto.Coste
		oProducto.Puntos = cProducto.Puntos
		oProducto.PuntosGratuito = cProducto.PuntosGratuito
		oProducto.Observaciones = cProducto.Observaciones
		oProducto.Descripcion = cProducto.Descripcion
		oProducto.Etiquetas = cProducto.Etiquetas
		oProducto.Prestashop = cProducto.Prestashop
		oProducto.Referencia = cProducto.Referencia
		oProducto.Titulo = cProducto.Titulo
		oProducto.DescripcionCorta = cProducto.DescripcionCorta
		oProducto.MetaTitulo = cProducto.MetaTitulo
		oProducto.MetaDescripcion = cProducto.MetaDescripcion
		oProducto.Marca = cProducto.Marca
		' After the copy is saved, its id is found again by looking up that barcode.
		oProducto.GrabarNuevo()

		oProducto = Nothing

		'leer producto duplicado

		Nprod = ID_PRODUCTO(Barras)


		'INSERTAR ATRIBUTOS
		lvLista = DATOS_TABLA("SELECT PA.id_combinacion AS ID_COMBI, PA.descripcion AS DESCRIP, PA.ean13 AS EAN13, PA.cantidad AS CANTIDAD, PA.precio AS PRECIO, PC.id_atributo AS ID_ATR, PC.id_gatributo AS ID_GATR FROM tpv_productos_atributos PA INNER JOIN tpv_productos_combinacion PC ON PA.id_combinacion = PC.id_combinacion WHERE PA.id_producto= " & cProducto.Id & " ORDER BY PA.id_combinacion, PA.ean13")

		' The join gives one row per attribute of each combination. Each original combination gets
		' one new combination id, one combination row per attribute and one product-attribute row
		' carrying the original barcode.
		If lvLista.Tables(0).Rows.Count > 0 Then
			Dim hr As DataRow
			Dim combiAnt As String = ""
			Dim combiClave As String
			Dim esNueva As Boolean
			For Each hr In lvLista.Tables(0).Rows

				' Rows arrive sorted by combination id and barcode, so rows of one original
				' combination are adjacent. If the maximum is 50, key "7|A" twice gives
				' combination 51 with two attribute rows, and the next key "9|B" gives 52. The
				' table cannot be empty here, because the rows came from a join on it.
				combiClave = Convert.ToString(hr.Item("ID_COMBI")) & "|" & Convert.ToString(hr.Item("EAN13"))
				esNueva = (combiClave <> combiAnt)
				If esNueva Then
					combiAnt = combiClave
					' Re-read for each new combination because the previous insert raised the maximum.
					lvCombi = DATOS_TABLA("SELECT MAX(id_combinacion) AS MAXIMO FROM tpv_productos_combinacion")
					If lvCombi.Tables(0).Rows.Count > 0 Then
						hr1 = lvCombi.Tables(0).Rows(0)
						combi = hr1.Item("MAXIMO") + 1
					End If
					lvCombi = Nothing
				End If

				dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET " & "id_combinacion=" & combi & "," & "id_atributo=" & hr.Item("ID_ATR") & "," & "id_gatributo=" & hr.Item("ID_GATR")
				dbCommand.ExecuteNonQuery()
				Application.DoEvents()

				' Only the first row of each group writes the product-attribute row. It keeps the
				' original description, barcode, quantity and price.
				If esNueva Then
					dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET " & "id_producto=" & Nprod & "," & "id_combinacion=" & combi & "," & "descripcion=?," & "ean13=?," & "cantidad=" & hr.Item("CANTIDAD") & "," & "precio=" & MySqlNumero(hr.Item("PRECIO"))
					dbCommand.Parameters.Clear()
					dbCommand.Parameters.AddWithValue("descripcion", hr.Item("DESCRIP"))
					dbCommand.Parameters.AddWithValue("ean13", hr.Item("EAN13"))
					dbCommand.ExecuteNonQuery()
					dbCommand.Parameters.Clear()
					Application.DoEvents()
				End If
			Next
		End If
		lvLista = Nothing


		'mostrar en pantalla
		Leer_Registro(Barras)
		MessageBox.Show("Producto duplicado y mostrado en pantalla", "Operación realizada", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub btnFichaSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFichaSiguiente.Click
		Dim vTPVTabSel As Integer
		Dim lvLista As DataSet
		Dim hr1 As DataRow

		' Remembers the active tab so the same tab is shown after another product is loaded.
		vTPVTabSel = TabControl.SelectedIndex

		' Products are ordered by name, then reference. If only one product has a name at or after
		' the current one, that product is loaded, and it can be the current one itself.
		lvLista = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE nombre>='" & MySqlHelper.EscapeString(Me.TextBoxExt_01.Text) & "' ORDER BY nombre, referencia")
		Select Case lvLista.Tables(0).Rows.Count
			Case 1
				hr1 = lvLista.Tables(0).Rows(0)
				Leer_Registro(hr1.Item("ean13"))
			Case Is > 1
				' With several candidates, it first looks for the same name with a larger
				' reference. If there is none, it takes the first product whose name is strictly
				' greater.
				lvLista = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE nombre='" & MySqlHelper.EscapeString(Me.TextBoxExt_01.Text) & "' AND referencia>'" & MySqlHelper.EscapeString(Me.TextBoxExt_14.Text) & "' ORDER BY nombre, referencia")
				If lvLista.Tables(0).Rows.Count > 0 Then
					hr1 = lvLista.Tables(0).Rows(0)
					Leer_Registro(hr1.Item("ean13"))
				Else
					lvLista = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE nombre>'" & MySqlHelper.EscapeString(Me.TextBoxExt_01.Text) & "' ORDER BY nombre, referencia")
					If lvLista.Tables(0).Rows.Count > 0 Then
						hr1 = lvLista.Tables(0).Rows(0)
						Leer_Registro(hr1.Item("ean13"))
					End If
				End If
		End Select
		lvLista = Nothing
		TabControl.SelectedIndex = vTPVTabSel


	End Sub

	Private Sub btnFichaAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFichaAnterior.Click
		Dim vTPVTabSel As Integer
		Dim lvLista As DataSet
		Dim hr1 As DataRow

		vTPVTabSel = TabControl.SelectedIndex

		' Names strictly below the current one, in descending order, so the first row is the
		' closest earlier name. Within that name, the lowest reference comes first.
		lvLista = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE nombre<'" & MySqlHelper.EscapeString(Me.TextBoxExt_01.Text) & "' ORDER BY nombre DESC, referencia")
		If lvLista.Tables(0).Rows.Count > 0 Then
			hr1 = lvLista.Tables(0).Rows(0)
			Leer_Registro(hr1.Item("ean13"))
		End If
		lvLista = Nothing
		TabControl.SelectedIndex = vTPVTabSel
	End Sub

	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		' Runs once: the timer switches itself off and sets both navigation buttons back to
		' MediumPurple.
		Timer1.Enabled = False
		Me.btnFichaAnterior.BackColor = Color.MediumPurple
		Me.btnFichaSiguiente.BackColor = Color.MediumPurple
		Application.DoEvents()
	End Sub

	Private Sub TextBoxExt_15_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_15.GotFocus
		' Fills the box from TextBoxExt_01 only when it is empty, so typed text is kept.
		If TextBoxExt_15.Text = "" Then TextBoxExt_15.Text = TextBoxExt_01.Text
	End Sub

	Private Sub TextBoxExt_17_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_17.GotFocus
		If TextBoxExt_17.Text = "" Then TextBoxExt_17.Text = TextBoxExt_01.Text

	End Sub

	Private Sub TextBoxExt_18_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_18.GotFocus
		If TextBoxExt_18.Text = "" Then TextBoxExt_18.Text = TextBoxExt_16.Text

	End Sub

	Private Sub btnIntroducirEnTiendas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntroducirEnTiendas.Click
		Dim lvLista As DataSet
		Dim ltienda As DataSet
		Dim lstock As DataSet
		Dim txBarras As DataRow
		Dim rTiendas As DataRow
		Dim rStock As DataRow

		Dim III As Integer
		Dim StockAntes As Integer
		Dim StockDespues As Integer
		Dim AccionStock As String

		' The confirmation applies to every store listed in tpv_tiendas.
		If IsNothing(cProducto) = True Then
			MessageBox.Show("Seleccione producto", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If

		Dim MyResultado As DialogResult
		MyResultado = MessageBox.Show("¿Está seguro que desea introducir este producto con todos sus atributos en TODAS las tiendas?", "Introducir producto en tiendas", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If MyResultado = System.Windows.Forms.DialogResult.No Then Exit Sub


		' One row per attribute barcode of the product whose id is in lblID. CInt raises if the
		' label is not numeric.
		lvLista = DATOS_TABLA("SELECT ATTR.id_producto AS ID_PROD, ATTR.ean13 AS BARRAS, PROD.nombre AS NOMBRE_PROD, PROD.categoria AS ID_CAT FROM tpv_productos_atributos ATTR INNER JOIN tpv_productos PROD ON ATTR.id_producto = PROD.id WHERE ATTR.id_producto= " & CInt(lblID.Text))
		If lvLista.Tables(0).Rows.Count = 0 Then
			'No hay atributos de ese producto
			lvLista = DATOS_TABLA("SELECT id, ean13, nombre, categoria FROM tpv_productos WHERE id= " & CInt(lblID.Text))
			' Without attributes, the product's own barcode is used. Rows(0) raises if no product
			' has that id.
			txBarras = lvLista.Tables(0).Rows(0)
			'recorrer tiendas
			ltienda = DATOS_TABLA("SELECT nombre FROM tpv_tiendas")

			For Each rTiendas In ltienda.Tables(0).Rows
				lstock = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & MySqlHelper.EscapeString(Convert.ToString(txBarras.Item("ean13"))) & "' AND tienda= '" & MySqlHelper.EscapeString(Convert.ToString(rTiendas.Item("nombre"))) & "'")
				' A store without a row for this barcode gets one with quantity 0, the product id,
				' name and category.
				If lstock.Tables(0).Rows.Count = 0 Then
					'no existe en esa tienda: crear fila
					dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & txBarras.Item("id") & ",ean13=?,nombre=?,cantidad=0" & ",categoria=" & txBarras.Item("categoria") & ",tienda=?"
					dbCommand.Parameters.Clear()
					dbCommand.Parameters.AddWithValue("ean13", txBarras.Item("ean13"))
					dbCommand.Parameters.AddWithValue("nombre", txBarras.Item("nombre"))
					dbCommand.Parameters.AddWithValue("tienda", rTiendas.Item("nombre"))
					dbCommand.ExecuteNonQuery()
				Else
					rStock = lstock.Tables(0).Rows(0)
					StockAntes = rStock.Item("cantidad")
					' An existing row instead calls ACTUALIZAR_STOCK with its stored quantity
					' negated; for example, 5 is passed as -5 for that store.
					ACTUALIZAR_STOCK(txBarras.Item("ean13"), -rStock.Item("cantidad"), False, rTiendas.Item("nombre"))
				End If
				lstock = Nothing
				dbCommand.Parameters.Clear()
			Next
		Else
			'HAY ATRIBUTOS: RECORRER DATATABLE DE ATRIBUTOS
			For Each txBarras In lvLista.Tables(0).Rows

				' The store list is read again for each attribute barcode. Every barcode of the
				' product is handled in every store.
				ltienda = DATOS_TABLA("SELECT nombre FROM tpv_tiendas")
				For Each rTiendas In ltienda.Tables(0).Rows
					lstock = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & MySqlHelper.EscapeString(Convert.ToString(txBarras.Item("BARRAS"))) & "' AND tienda= '" & MySqlHelper.EscapeString(Convert.ToString(rTiendas.Item("nombre"))) & "'")
					If lstock.Tables(0).Rows.Count = 0 Then
						'no existe en esa tienda: crear fila
						dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & txBarras.Item("ID_PROD") & ",ean13=?,nombre=?,cantidad=0" & ",categoria=" & txBarras.Item("ID_CAT") & ",tienda=?"
						dbCommand.Parameters.Clear()
						dbCommand.Parameters.AddWithValue("ean13", txBarras.Item("BARRAS"))
						dbCommand.Parameters.AddWithValue("nombre", txBarras.Item("NOMBRE_PROD"))
						dbCommand.Parameters.AddWithValue("tienda", rTiendas.Item("nombre"))
						dbCommand.ExecuteNonQuery()
					Else
						rStock = lstock.Tables(0).Rows(0)
						StockAntes = rStock.Item("cantidad")
						ACTUALIZAR_STOCK(txBarras.Item("BARRAS"), -rStock.Item("cantidad"), False, rTiendas.Item("nombre"))
					End If
					lstock = Nothing
					dbCommand.Parameters.Clear()
				Next

			Next

		End If
		MsgBox("Correcto", MsgBoxStyle.Information)
	End Sub

	Private Sub TextBoxExt_03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_03.GotFocus
		' Entering this box always clears what it held.
		Me.TextBoxExt_03.Text = ""
	End Sub
End Class
