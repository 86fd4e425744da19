''' <summary>
''' Manages shops: on load it reads the shop and till names from TPVDorbeNex.ini beside the
''' executable and passes cbTiendas to CARGAR_CB_TIENDAS. Saving rewrites that file and ends the
''' program. Deleting removes the chosen shop from tpv_tiendas. Assigning sets only nTienda for the
''' running session and closes the form.
''' </summary>
Public Class Gestion_Tiendas

    Private Sub Gestion_Tiendas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim NombreIniFile As String
        Dim Fichero As Integer
        Dim Posicion As Integer

        NombreIniFile = Application.StartupPath & "\TPVDorbeNex.ini"
        ' obtener libre
        Fichero = FreeFile()
        ' abre el fichero
        FileOpen(Fichero, NombreIniFile, OpenMode.Input)
        ' Introduce los datos del fichero de texto en las variables
        Input(Fichero, txtTienda.Text)
        ' Input reads one comma-delimited field per call, so each line must hold one value without
        ' commas.
        Input(Fichero, txtCaja.Text)
        ' cerrar fichero.
        FileClose(Fichero)
        ' lo siguiente es para los ficheros INI transferidos de Visual Basic 4/5/6 a .NET
        Posicion = InStr(txtTienda.Text, "]")
        ' Shows the shop name read from the file, not the session shop in nTienda, so saving with
        ' btnCambiarTienda does not make a shop assigned with btnAsignar permanent.
        txtTienda.Text = Mid(txtTienda.Text, Posicion + 2, Len(txtTienda.Text) - Posicion)

        ' For "[caja] 3", "]" is at 6, so Mid starts at 8 and returns "3"; with no "]" InStr gives
        ' 0 and the first character is dropped.
        Posicion = InStr(txtCaja.Text, "]")
        txtCaja.Text = Mid(txtCaja.Text, Posicion + 2, Len(txtCaja.Text) - Posicion)

        CARGAR_CB_TIENDAS(cbTiendas)
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If cbTiendas.Text = "" Then Exit Sub

        If MessageBox.Show("¿Está seguro que desea eliminar la tienda " & cbTiendas.Text & "?", "BORRAR tienda", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        COMPROBAR_CONEXION()
        ' Every row with that name is deleted; the value binds by position to the ? placeholder.
        dbCommand.CommandText = "DELETE FROM tpv_tiendas WHERE nombre= ?"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("@nombre", cbTiendas.Text)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        ' Clearing items and text first keeps the deleted name from staying shown.
        cbTiendas.Items.Clear()
        cbTiendas.Text = ""
        CARGAR_CB_TIENDAS(cbTiendas)
    End Sub

    Private Sub btnCambiarTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiarTienda.Click
        Dim NombreIniFile As String
        Dim Writer As System.IO.StreamWriter

        If Trim(txtTienda.Text) = "" Or Trim(txtCaja.Text) = "" Then
            MessageBox.Show("Rellene los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If MessageBox.Show("¿Está seguro que desea realizar los cambios?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        NombreIniFile = Application.StartupPath & "\TPVDorbeNex.ini"
        ' False overwrites the whole file; the prefixes and the single space after "]" must match
        ' the Posicion + 2 offset used on load.
        Writer = New System.IO.StreamWriter(NombreIniFile, False)
        Writer.WriteLine("[tienda] " & txtTienda.Text)
        Writer.WriteLine("[caja] " & txtCaja.Text)
        Writer.Close()

        ' End stops the application after this message, so the new values apply only on the next
        ' start.
        MessageBox.Show("Datos guardados correctamente. Ahora se cerrará el programa.", "Datos guardados", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End
    End Sub

    Private Sub btnAsignar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsignar.Click
        If cbTiendas.Text = "" Then Exit Sub

        If MessageBox.Show("¿Quiere simular que se encuentra en la tienda " & cbTiendas.Text & " temporalmente?", "ASIGNAR tienda", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The INI file is untouched, so the stored shop returns at the next start.
        nTienda = cbTiendas.Text
        Me.Close()
    End Sub


End Class
