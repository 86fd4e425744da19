' The menu handlers choose which supplier import the form will run. Each one leaves
' FlagImportacion holding a tag for that format, sets the logo, makes btnImportar visible, turns
' the price and product buttons on or off, and puts the path labels back to their prompts. The
' Dolce Petit, Seibe and Mayoral handlers first find the supplier row by exact name, or create it,
' and write its code into TextBoxExt_00. The Mayoral handler then calls MuchosAlbaranes, which
' presses btnImportar once for each delivery-note text file in a chosen folder. Each press reuses
' the form's labels and text boxes as its inputs.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports System.Linq


Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

	
	
	
	
	
#Region "Importaciones de Proveedores"
	
	
	''' <summary>
	''' Finds or creates the "Dolce Petit" supplier so the screen always has a code for it, then
	''' readies the form for a product-file-only import.
	''' </summary>
	Private Sub ImportaciónDolcePetitconPVPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónDolcePetitconPVPToolStripMenuItem.Click
		
		Dim oDataSet As DataSet
		Dim CodigoProveedor As Integer
		
		' Matches on the exact name. If several rows share it, only the first one returned is
		' used.
		oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Dolce Petit'")
		If oDataSet.Tables(0).Rows.Count = 0 Then
			' No match, so a new code one past the highest existing Codigo is built. If the
			' highest code is 41, the new supplier gets 42.
			oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			' MAX over an empty table still returns one row, with a NULL value, so an empty
			' supplier table starts at code 1.
			If IsDBNull(oRegistro("MAXIMO")) Then
				CodigoProveedor = 1
			Else
				CodigoProveedor = oRegistro("MAXIMO") + 1
			End If
			
			oDataSet = Nothing
			
			
			' The True argument goes with building a new supplier, which GrabarNuevo then stores.
			Dim Prov As New clsProveedores(CStr(CodigoProveedor), True)
			' The NIF is the code padded to eight digits. Code 42 gives "00000042".
			Prov.Nif = Format(CodigoProveedor, "#00000000")
			Prov.Nombre = "Dolce Petit"
			Prov.Direccion = ""
			Prov.CPostal = ""
			Prov.Poblacion = ""
			Prov.Provincia = ""
			Prov.Mail = ""
			Prov.Telefono1 = ""
			Prov.FormaPago = "00"
			Prov.TipoIva = 1
			Prov.GrabarNuevo()
			Prov = Nothing
			
			' The new code is handed to clsParametros before Aumentar_NumeroProveedor is called,
			' so the parameter record sees the value just used.
			Dim oParam As New clsParametros
			oParam.NumeroProveedor = CodigoProveedor
			oParam.Aumentar_NumeroProveedor()
			oParam = Nothing
			
		Else
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			' The supplier already exists, so its stored code is reused and no row is added.
			CodigoProveedor = oRegistro("Codigo")
		End If
		
		
		' The Integer code turns into text when assigned, so 42 shows as "42".
		TextBoxExt_00.Text = CodigoProveedor
		lblNombreProveedor.Text = "Dolce Petit"
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-dolce_petit.jpg"
		btnImportar.Visible = True
		' The price button stays off, so only a product file is picked for this format. The
		' Mayoral handler turns both buttons on.
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "DOLCEPETITPVP"
	End Sub
	
	''' <summary>
	''' Same find-or-create flow as the Dolce Petit handler, for the "Seibe" supplier name and the
	''' SEIBE flag.
	''' </summary>
	Private Sub ImportaciónSeibeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónSeibeToolStripMenuItem.Click
		
		Dim oDataSet As DataSet
		Dim CodigoProveedor As Integer
		
		oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Seibe'")
		If oDataSet.Tables(0).Rows.Count = 0 Then
			oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			If IsDBNull(oRegistro("MAXIMO")) Then
				CodigoProveedor = 1
			Else
				' Same rule as above: one past the current maximum code, or 1 when the table has
				' no codes.
				CodigoProveedor = oRegistro("MAXIMO") + 1
			End If
			
			oDataSet = Nothing
			
			
			Dim Prov As New clsProveedores(CStr(CodigoProveedor), True)
			Prov.Nif = Format(CodigoProveedor, "#00000000")
			Prov.Nombre = "Seibe"
			Prov.Direccion = ""
			Prov.CPostal = ""
			Prov.Poblacion = ""
			Prov.Provincia = ""
			Prov.Mail = ""
			Prov.Telefono1 = ""
			Prov.FormaPago = "00"
			Prov.TipoIva = 1
			Prov.GrabarNuevo()
			Prov = Nothing
			
			Dim oParam As New clsParametros
			oParam.NumeroProveedor = CodigoProveedor
			oParam.Aumentar_NumeroProveedor()
			oParam = Nothing
			
		Else
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			CodigoProveedor = oRegistro("Codigo")
		End If
		
		
		TextBoxExt_00.Text = CodigoProveedor
		lblNombreProveedor.Text = "Seibe"
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-seibe.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "SEIBE"
	End Sub
	
	''' <summary>
	''' Sets the same EXCELVAPIN tag and labels as the handler bound to the Veldevik menu item
	''' further down.
	''' </summary>
	Private Sub ImportacionExcelVapinToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELVAPIN"
	End Sub
	
	''' <summary>
	''' Opens the supplier form on its second tab, with selector entry 2 and its stock-entry button
	''' showing. The form is owned by this one, so it stays in front of it. This screen is then
	''' readied with the EXCELSIN tag.
	''' </summary>
	Private Sub ImportaciónExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónExcelToolStripMenuItem.Click
		
		Dim Frm As New Proveedores
		
		' An owned form is minimized and closed together with its owner.
		Me.AddOwnedForm(Frm)
		
		Frm.TabControlAdv1.SelectedIndex = 1
		Frm.cbSelector.SelectedIndex = 2
		Frm.Cargar_Proveedores()
		Frm.btnEntradaStock.Visible = True
		Frm.Show()
		
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELSIN"
	End Sub
	
	''' <summary>
	''' Changes only this screen, with no supplier lookup or extra form, and sets the
	''' EXCELCONPROVEEDORES tag.
	''' </summary>
	Private Sub ImportaciónExcelconProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónExcelconProveedoresToolStripMenuItem.Click
		
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELCONPROVEEDORES"
	End Sub
	
	
	''' <summary>
	''' Opens the same supplier form setup as the plain Excel entry, but sets the EXCELPS tag.
	''' </summary>
	Private Sub ImportaciónExcelPrestashopToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónExcelPrestashopToolStripMenuItem1.Click
		
		Dim Frm As New Proveedores
		
		Me.AddOwnedForm(Frm)
		
		Frm.TabControlAdv1.SelectedIndex = 1
		Frm.cbSelector.SelectedIndex = 2
		Frm.Cargar_Proveedores()
		Frm.btnEntradaStock.Visible = True
		Frm.Show()
		
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELPS"
	End Sub
	
	''' <summary>
	''' Although the method name says Vapin, this handler is bound to the Veldevik menu item. It
	''' sets the EXCELVAPIN tag.
	''' </summary>
	Private Sub ImportaciónExcelVapinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónExcelVeldevikToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELVAPIN"
	End Sub
	
	''' <summary>
	''' Leaves the logo as it was. It only resets the buttons and labels and sets the MELYBEA tag.
	''' </summary>
	Private Sub ImportaciónProductosMelybeaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónProductosMelybeaToolStripMenuItem.Click
		
		
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "MELYBEA"
	End Sub
	
	''' <summary>
	''' Also leaves the logo as it was and sets the "VACIAR LINEAS" tag, which contains a space.
	''' </summary>
	Private Sub VaciarLíneasEnBlancoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VaciarLíneasEnBlancoToolStripMenuItem.Click
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "VACIAR LINEAS"
	End Sub
	
	''' <summary>
	''' Bound to the WelneLia menu item, but sets the EXCELTRAINERSHOP tag.
	''' </summary>
	Private Sub ImportaciónExcelTrainerShopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónExcelWelneLiaToolStripMenuItem.Click
		
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELTRAINERSHOP"
	End Sub
	
	''' <summary>
	''' Sets the EXCELACTUALIZARPVP tag.
	''' </summary>
	Private Sub ActualizarPVPYCosteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarPVPYCosteToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELACTUALIZARPVP"
	End Sub
	
	''' <summary>
	''' Sets the EXCELACTUALIZARPROVEEDORES tag.
	''' </summary>
	Private Sub ActualizarProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarProveedoresToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELACTUALIZARPROVEEDORES"
	End Sub
	
	''' <summary>
	''' Sets the EXCELACTEAN13 tag.
	''' </summary>
	Private Sub ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "EXCELACTEAN13"
	End Sub
	
	''' <summary>
	''' Unlike the other entries, this one runs its work right away instead of setting a tag, and
	''' only after the user confirms.
	''' </summary>
	Private Sub ActualizaciónDenierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizaciónDenierToolStripMenuItem.Click
		
		Dim Respuesta As DialogResult
		Respuesta = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
		If Respuesta = Windows.Forms.DialogResult.Yes Then
			' Passes whatever text lblRutaProductos holds now. A product file has to be chosen
			' before this menu item is used, or the prompt text itself is passed.
			Actualizar_EANDenier(lblRutaProductos.Text)
		End If
	End Sub
	
	
	''' <summary>
	''' Sets the STOCKBYREF tag.
	''' </summary>
	Private Sub ActualizarStockDesdeReferenciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarStockDesdeReferenciaToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "STOCKBYREF"
	End Sub
	
	
	''' <summary>
	''' Opens the stock form owned by this one, with its delivery-note button showing and its sales
	''' label hidden.
	''' </summary>
	Private Sub ButtonAdv1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdv1.Click
		
		Dim Frm As New Stocks
		Me.AddOwnedForm(Frm)
		Frm.btnEntradaAlb.Visible = True
		Frm.lblVentas.Visible = False
		Frm.Show()
	End Sub
	
	''' <summary>
	''' Sets the TUMODAKIDS tag.
	''' </summary>
	Private Sub ImportaciónTuModaKidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónTuModaKidsToolStripMenuItem.Click
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = False
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		
		FlagImportacion = "TUMODAKIDS"
	End Sub
	
#End Region
	
	
	
	''' <summary>
	''' Gets ready for another delivery note from the same supplier. It clears the lines, the note
	''' number and the product path, and keeps the supplier code, the import tag and the price path.
	''' </summary>
	Private Sub btnOtroIgual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtroIgual.Click
		
		ListView1.Items.Clear()
		TextBoxExt_01.Text = ""
		lblRutaProductos.Text = "Seleccione archivo de Productos"
	End Sub
	
	''' <summary>
	''' Runs the current import over a whole folder. One pass picks the price file and a second pass
	''' imports each delivery note in turn.
	''' </summary>
	Private Sub MuchosAlbaranes()
		
		' Any error jumps to the message at the end, which shows the description and number. Files
		' not yet processed are then skipped.
		On Error GoTo Err_btnMuchosAlbaranes
		
		Dim Estado As DialogResult
		Dim ExtractFile As String
		
		With Me.FolderBrowserDialog1
			' Reset clears any earlier selection and settings before the dialog is set up again.
			.Reset()
			.Description = "Seleccione la carpeta con los albaranes"
			.ShowNewFolderButton = False
			.RootFolder = System.Environment.SpecialFolder.Desktop
			
			Estado = .ShowDialog
			
			If Estado = Windows.Forms.DialogResult.OK Then
				
				' The first top-level .txt file whose name starts with "PVP" becomes the price
				' file for every note in the folder. If there is no such file, the price label
				' keeps its prompt.
				For Each File As String In My.Computer.FileSystem.GetFiles(.SelectedPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.txt")
					ExtractFile = Path.GetFileNameWithoutExtension(File)
					If Microsoft.VisualBasic.Left(ExtractFile, 3) = "PVP" Then
						Me.lblRutaPrecios.Text = Path.GetFullPath(File)
						Exit For
					End If
				Next
				
				' Each top-level .txt file whose name starts with "AL" is imported. "PVP" files
				' never match this test, so the price file is not imported as a note.
				For Each File As String In My.Computer.FileSystem.GetFiles(.SelectedPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.txt")
					ExtractFile = Path.GetFileNameWithoutExtension(File)
					If Microsoft.VisualBasic.Left(ExtractFile, 2) = "AL" Then
						' The list is cleared before each note, so lines from the previous file do
						' not carry over into the next import.
						ListView1.Items.Clear()
						
						lblRutaProductos.Text = Path.GetFullPath(File)
						' The file name without extension becomes the note number. "AL12345.txt"
						' gives "AL12345".
						TextBoxExt_01.Text = ExtractFile
						' PerformClick runs the import button's Click handler straight away, so
						' each file is fully handled before the loop moves on.
						btnImportar.PerformClick()
						
						' After the first imported note, FlagPregunta is False for every later
						' one.
						FlagPregunta = False
						
					End If
				Next
			End If
			.Dispose()
		End With
		
		Exit Sub
Err_btnMuchosAlbaranes:
		MsgBox(Err.Description & " " & Err.Number)
	End Sub
	
	''' <summary>
	''' Same find-or-create flow for "Mayoral". It turns on both the price and product buttons, then
	''' starts the folder batch.
	''' </summary>
	Private Sub ImportacionMayoralMuchos_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ImportacionMayoralMuchos.Click
		Dim oDataSet As DataSet
		Dim CodigoProveedor As Integer
		
		oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Mayoral'")
		If oDataSet.Tables(0).Rows.Count = 0 Then
			oDataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			If IsDBNull(oRegistro("MAXIMO")) Then
				CodigoProveedor = 1
			Else
				' One past the current maximum code, or 1 when the table has no codes.
				CodigoProveedor = oRegistro("MAXIMO") + 1
			End If
			
			oDataSet = Nothing
			
			
			Dim Prov As New clsProveedores(CStr(CodigoProveedor), True)
			Prov.Nif = Format(CodigoProveedor, "#00000000")
			Prov.Nombre = "Mayoral"
			Prov.Direccion = ""
			Prov.CPostal = ""
			Prov.Poblacion = ""
			Prov.Provincia = ""
			Prov.Mail = ""
			Prov.Telefono1 = ""
			Prov.FormaPago = "00"
			Prov.TipoIva = 1
			Prov.GrabarNuevo()
			Prov = Nothing
			
			Dim oParam As New clsParametros
			oParam.NumeroProveedor = CodigoProveedor
			oParam.Aumentar_NumeroProveedor()
			oParam = Nothing
			
		Else
			Dim oRegistro As DataRow = oDataSet.Tables(0).Rows(0)
			CodigoProveedor = oRegistro("Codigo")
		End If
		
		
		TextBoxExt_00.Text = CodigoProveedor
		lblNombreProveedor.Text = "Mayoral"
		PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-mayoral.jpg"
		btnImportar.Visible = True
		btnPrecios.Enabled = True
		btnProductos.Enabled = True
		lblRutaPrecios.Text = "Seleccione archivo de Precios"
		lblRutaProductos.Text = "Seleccione archivo de Productos"
		FlagImportacion = "MAYORAL"
		' Called last so that every import it triggers already has the Mayoral code, the MAYORAL
		' tag and the reset labels in place.
		MuchosAlbaranes()
	End Sub
	
End Class
