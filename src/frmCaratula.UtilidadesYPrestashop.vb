' Menu handlers of the main form for maintenance utilities and online-shop tasks. Most handlers
' open a sub-form through Show_Formulario, passing a key string, and some ask for confirmation
' first. A few handlers run SQL directly through the shared dbCommand. Each of these clears the
' parameters, sets CommandText with ? placeholders, adds the values in placeholder order,
' executes, then clears again. The clearing on both sides keeps parameters left from one statement
' from reaching the next one that uses the same command object. Timer2 rewrites tpv_log with the
' current time on each tick, and losing focus switches that timer off.
Imports System.Drawing.Printing
Imports CButtonLib
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Math

Imports System.Runtime.InteropServices
Imports System.Threading.Thread

Partial Public Class frmCaratula
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the restore straight away through Restaurar_Backup, with no confirmation prompt in this
    ''' handler.
    ''' </summary>
    Private Sub RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Click
        Restaurar_Backup()
    End Sub

    ''' <summary>
    ''' Fills the empty Referencia of ticket lines one row at a time, after the user confirms,
    ''' because the work can be slow.
    ''' </summary>
    Private Sub PonerReferenciaEnLíneasDeTicketsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Click
        If (MessageBox.Show("¿Está seguro que desea realizar esta operación? Puede tardar unos minutos ...", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If
        Dim Ds As DataSet
        Dim d As Object

        ' Only lines whose Referencia is exactly empty are picked, and the row with Id 0 is always
        ' left out.
        Ds = DATOS_TABLA("SELECT Id FROM tpv_tickets_lineas WHERE Id <> 0 AND Referencia = ''")

        ' Each row gets its own UPDATE with no surrounding transaction. If an error stops the loop
        ' partway, the rows already updated keep their new reference.
        For Each d In Ds.Tables(0).Rows
            dbCommand.Parameters.Clear()
            dbCommand.CommandText = "UPDATE tpv_tickets_lineas FIELDS SET Referencia=? WHERE Id=?"
            ' The value comes from REFERENCIA_PRODUCTO, called with the ticket line's own Id, and
            ' it is added before Id to match the order of the two placeholders.
            dbCommand.Parameters.AddWithValue("Referencia", REFERENCIA_PRODUCTO(CInt(d("Id"))))
            dbCommand.Parameters.AddWithValue("Id", d("Id"))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Next
        MsgBox("Operación realizada correctamente", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' The price change itself happens in the form opened with the key "Precios099". This handler
    ''' only shows the explanation and stops if the user answers No.
    ''' </summary>
    Private Sub ColocarTodosLosPreciosConXx99ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ColocarTodosLosPreciosConXx99ToolStripMenuItem.Click
        If (MessageBox.Show("Esta operación restará 1 € y sumará 0.99 a todos los productos que no acaben en .99" & vbCrLf & _
                        "Por ejemplo, un producto de 60,00 € pasará a valer 59,99 €" & vbCrLf & vbCrLf & _
                          "¿Desea continuar?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        Show_Formulario("Precios099")

    End Sub

    Private Sub MovimientosDeEfectivoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MovimientosDeEfectivoToolStripMenuItem.Click
        Show_Formulario("MovimientosEfectivo")
    End Sub

    ''' <summary>
    ''' Confirmation guards the local copy, and the copy work belongs to the form opened with the
    ''' key "CopiaLocal".
    ''' </summary>
    Private Sub RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Click
        If (MessageBox.Show("¿Desea realizar una copia local de los datos temporales necesarios para realizar ventas si no dispone de conexión?", "Copia local", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        Show_Formulario("CopiaLocal")
    End Sub


    ''' <summary>
    ''' On every tick the log table is emptied, then one row holding the current time is inserted.
    ''' After the tick, the table holds only the row this tick just wrote.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick

        ' tpv_log. Chequear tabla porque a veces se bloquea. Se borra, para no tamaño búfer
        dbCommand.CommandText = "DELETE FROM tpv_log"
        dbCommand.ExecuteNonQuery()
        ' Lets the window handle pending messages between the delete and the insert, so the form
        ' stays responsive while the timer runs.
        Application.DoEvents()

        ' The time is built into the SQL text as HH:mm:ss. For example, 2:05:09 in the afternoon
        ' becomes hora='14:05:09'. The value comes from Now, not from user input.
        dbCommand.CommandText = "INSERT INTO tpv_log SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Switches off the tpv_log heartbeat whenever the main form loses focus.
    ''' </summary>
    Private Sub frmCaratula_LostFocus(sender As Object, e As System.EventArgs) Handles MyBase.LostFocus
        Timer2.Enabled = False
    End Sub

    Private Sub EnvíoDeSMSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EnvíoDeSMSToolStripMenuItem.Click
        Show_Formulario("SMS")
    End Sub

    Private Sub BorrarFotografíasDeProductosInexistentesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Click
        Show_Formulario("BorrarFotosInexistentes")
    End Sub

    Private Sub BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Click
        Show_Formulario("BorrarFotosInexistentesTienda")
    End Sub

    Private Sub BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Click
        Show_Formulario("BorrarEspaciosRef")
    End Sub

    ''' <summary>
    ''' Fills in the season only for products that have none, after checking the length of the text
    ''' entered.
    ''' </summary>
    Private Sub RellenarCampoTemporadaDeProductosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RellenarCampoTemporadaDeProductosToolStripMenuItem.Click
        Dim s As String
        Dim n As Integer

        ' Asks again until the text fits. A blank answer or Cancel ends the handler without
        ' touching the database.
        Do
            s = InputBox("Introduzca la temporada para los productos que no tienen ninguna temporada puesta: ", "Rellenar temporada", TemporadaActual)
            ' The blank test uses the trimmed text, but the length test and the stored value use
            ' the text as typed. An entry of " AB " therefore passes as 4 characters and is saved
            ' with its spaces.
            If Trim(s) = "" Then Exit Sub
            n = Len(s)
            ' Six characters is the limit. For example, "OI2024" (6) is accepted, while "PV2024X"
            ' (7) shows the error and the prompt returns.
            If n <= 6 Then
                Exit Do
            End If
            MessageBox.Show("Longitud máxima 6 caracteres", "Demasiado largo", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Loop

        dbCommand.Parameters.Clear()
        ' Products whose temporada already has a value are left as they are. Only empty ones
        ' receive the new season.
        dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET temporada=? WHERE temporada=''"
        dbCommand.Parameters.AddWithValue("temporada", s)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()

        MessageBox.Show("Operación realizada correctamente", "Rellenar temporada", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Fills the missing combination Id of ticket lines by matching the line's barcode to an
    ''' attribute's ean13.
    ''' </summary>
    Private Sub ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Click
        Dim Ds As DataSet
        Dim d As Object

        If (MessageBox.Show("¿Desea reconstruir las combinaciones de los productos en la tabla de tickets?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        ' Any error in the query or the loop jumps to the handler below, which reports it and
        ' clears the parameters.
        On Error GoTo Err_Renamed
        ' The join keeps only lines that have a real barcode (not 0 and not empty) and still have
        ' combination 0. Lines that already have a combination never enter the loop.
        Ds = DATOS_TABLA("SELECT TL.CodigoBarras AS EAN, ATTR.id_combinacion AS COMBI FROM tpv_tickets_lineas TL INNER JOIN tpv_productos_atributos ATTR ON TL.CodigoBarras = ATTR.ean13 WHERE TL.CodigoBarras<> 0 AND TL.CodigoBarras<> '' AND TL.Id_combinacion= 0")

        For Each d In Ds.Tables(0).Rows
            dbCommand.Parameters.Clear()
            ' Only ticket lines with this EAN and no combination yet are updated, so lines that
            ' already have a combination keep it. If one EAN matches several attribute rows, the
            ' first row read sets the value.
            dbCommand.CommandText = "UPDATE tpv_tickets_lineas FIELDS SET Id_combinacion= ? WHERE CodigoBarras=? AND Id_combinacion= 0"
            dbCommand.Parameters.AddWithValue("Id_combinacion", d("COMBI"))
            dbCommand.Parameters.AddWithValue("CodigoBarras", d("EAN"))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Next

        MessageBox.Show("Operación realizada correctamente", "Combinaciones de productos", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Leaves the method on success, so the code does not fall through into the error block.
        Exit Sub

Err_Renamed:
        ' Shows the error text followed by its number. Any updates made before the error stay in
        ' place.
        MsgBox(Err.Description & " " & Err.Number)
        ' Clears the parameters after a failure, so the next statement on the shared command does
        ' not inherit this one's values.
        dbCommand.Parameters.Clear()
    End Sub
    ''' <summary>
    ''' The designer-built controls must exist before any handler in this class can touch them, so
    ''' InitializeComponent is called first.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Click
        Show_Formulario("BorrarIDNoUsados")
    End Sub

    Private Sub SincronizarMETASDesdePrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SincronizarMETASDesdePrestashopToolStripMenuItem.Click
        Show_Formulario("SincronizarMETAS")

    End Sub

    ''' <summary>
    ''' Replaces the keywords (etiquetas) of all products with one text entered by the user.
    ''' </summary>
    Private Sub RellenarPalabrasClaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RellenarPalabrasClaveToolStripMenuItem.Click
        Dim s As String

        If (MessageBox.Show("¿Desea introducir en todos los productos las mismas palabras clave?", "Palabras clave", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If


        ' The default answer is nTienda, a comma and a space, and the current year. The user can
        ' edit it before accepting.
        s = InputBox("Introduzca las palabras o frases clave separadas por comas. Sólo se aceptan un máximo de 255 caracteres", "Palabras clave", nTienda & ", " & Now.Year)
        ' Cancel or an empty answer returns an empty string, so nothing is written.
        If s = "" Then Exit Sub

        ' The longest accepted text is 255 characters, as the prompt states.
        If Len(s) > 255 Then
            MessageBox.Show("Demasiados caracteres. Quite algunas palabras.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        dbCommand.Parameters.Clear()
        ' There is no WHERE clause, so every row in tpv_productos is overwritten, including
        ' products that already had keywords.
        dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET etiquetas= ?"
        dbCommand.Parameters.AddWithValue("etiquetas", s)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        MessageBox.Show("Operación realizada", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub DescargasFotosDePrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DescargasFotosDePrestashopToolStripMenuItem.Click

        Show_Formulario("DescargarFotos")

    End Sub

    Private Sub CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Click
        Show_Formulario("CrearFotosPadres")
    End Sub



    Private Sub ActualizarLasCategoríasEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Click
        Show_Formulario("ActualizarCategoriasPS")
    End Sub

    ''' <summary>
    ''' After confirmation, the export is done entirely by Exportar_Listado_Productos_Prestashop.
    ''' </summary>
    Private Sub ListadoDeProductosEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListadoDeProductosEnPrestashopToolStripMenuItem.Click
        If (MessageBox.Show("¿Desea exportar a excel los productos de Prestashop?", "Productos de Prestashop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If
        Exportar_Listado_Productos_Prestashop()
    End Sub

    Private Sub ActualizarDescuentosEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActualizarDescuentosEnPrestashopToolStripMenuItem.Click
        Show_Formulario("ActualizarDtosPS")

    End Sub




    Private Sub ActualizarNombreYMetasEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Click
        Show_Formulario("ActualizarMetas")
    End Sub

    Private Sub RepararCombinacionesToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles RepararCombinacionesToolStripMenuItem1.Click
        Show_Formulario("RepararCombinaciones")
    End Sub

    Private Sub LimpiarCacheDeProductosEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Click
        Show_Formulario("LimpiarCache")
    End Sub

    Private Sub BorrarCompletamenteProductosConStockA0ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Click
        Show_Formulario("BorrarStock0")
    End Sub

    Private Sub RenombrarFotosDeIpanemaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenombrarFotosDeIpanemaToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosIpanema")
    End Sub


    Private Sub ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Click
        Show_Formulario("ImportacionClientesExcel")
    End Sub

    Private Sub ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Click
        Show_Formulario("ImportacionProveedoresExcel")
    End Sub

    Private Sub RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosReferenciaColor")
    End Sub

    ''' <summary>
    ''' Does the reverse of the .99 adjustment. The rounding itself is done by the form opened with
    ''' the key "Precios000", and only after the user confirms.
    ''' </summary>
    Private Sub RedondearPreciosQueTerminanConXx99ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Click

        If (MessageBox.Show("Esta operación sumará 0,01 € a todos los productos que acaben en xx.99" & vbCrLf & _
                           "Por ejemplo, un producto de 59,99 € pasará a valer 60,00 €" & vbCrLf & vbCrLf & _
                             "¿Desea continuar?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        Show_Formulario("Precios000")
    End Sub

    Private Sub BorrarAtributosHuérfanosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BorrarAtributosHuérfanosToolStripMenuItem.Click
        Show_Formulario("BorrarAtributosHuerfanos")
    End Sub

    Private Sub RenombrarFotsoDeAbelLulaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenombrarFotsoDeAbelLulaToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosAbelyLula")
    End Sub

    Private Sub PrevisiónMensualDeVentasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrevisiónMensualDeVentasToolStripMenuItem.Click
        Show_Formulario("PrevisionMensual")
    End Sub

    Private Sub RenombrarFotosDeChiccoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenombrarFotosDeChiccoToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosChicco")
    End Sub

    Private Sub EntradasSalidasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EntradasSalidasToolStripMenuItem.Click
        Show_Formulario("EntradasSalidas")
    End Sub

    Private Sub RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Click
        Show_Formulario("SincronizarNombreFotosSINFILTRO")
    End Sub

    Private Sub MarcasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MarcasToolStripMenuItem.Click
        Show_Formulario("Marcas")
    End Sub

    Private Sub CambioDeMarcasDeProductosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CambioDeMarcasDeProductosToolStripMenuItem.Click
        Show_Formulario("CambioMarcas")
    End Sub

    ''' <summary>
    ''' Unlike the other prompts, this one opens the form only on Yes instead of leaving on No. The
    ''' result for the user is the same.
    ''' </summary>
    Private Sub DescargarLasFotografíasDePrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DescargarLasFotografíasDePrestashopToolStripMenuItem.Click
        If (MessageBox.Show("Recuerde que para la buena gestión de la descarga, sus productos en Prestashop deben tener su código de barras puesto." & vbCrLf & _
                                "¿Desea continuar con la descarga de las fotografías?", "Descargar fotografías", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
            Show_Formulario("DescargarFotografias")
        End If
    End Sub

    Private Sub VariasFotosDeProductoEnPrestashopToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VariasFotosDeProductoEnPrestashopToolStripMenuItem.Click
        Show_Formulario("VariasFotosPS")
    End Sub

    ''' <summary>
    ''' Runs the category update in place through Actualizar_Categorias_Tienda, without opening a
    ''' sub-form.
    ''' </summary>
    Private Sub ActualizarLasCategoríasEnTiendaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActualizarLasCategoríasEnTiendaToolStripMenuItem.Click
        Actualizar_Categorias_Tienda()
    End Sub

    ''' <summary>
    ''' Opens the Sincronizar dialog at the top edge of the screen, with its btnGlobalroot button
    ''' made visible before it is shown.
    ''' </summary>
    Private Sub RestablecerCarpetasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RestablecerCarpetasToolStripMenuItem.Click
        Dim f As New Sincronizar()
        f.Top = 0
        f.btnGlobalroot.Visible = True
        ' ShowDialog blocks until the dialog closes. A form shown this way is not disposed when it
        ' closes, so Dispose is called explicitly afterwards.
        f.ShowDialog()
        f.Dispose()
    End Sub

End Class
