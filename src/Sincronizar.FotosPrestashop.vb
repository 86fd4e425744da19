' Downloads the cover photo of every PrestaShop product and its combinations into a local folder,
' naming each file by barcode, and runs the form's deferred start and close through Timer1.
' Timer1_Tick runs the operation chosen by CONTROL when FlagReloj is 1. The download routines then
' set FlagReloj to 2 and restart the timer, so the next tick two seconds later closes the form.
' Sincronizar_Fotos_Prestashop and Descargar_Fotos both pass a product id and barcode to
' Descargar_Imagen, which finds the cover image id and builds its URL on the shop domain. losDATOS
' is a shared field that Descargar_Imagen overwrites on every call.
Imports System.Threading

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goes through every product with a Spanish name in shop 1. It saves the product's cover once
    ''' under the parent barcode, then once more for each combination under that combination's
    ''' barcode, updating lblSync and lblDetalle as it goes, and ends by scheduling the form to
    ''' close.
    ''' </summary>
    Private Sub Sincronizar_Fotos_Prestashop()
        ' When the connection has already failed, no query is run; the jump skips the storage
        ' message but still schedules the close.
        If FlagErrorConexion Then GoTo LaSalida

        Dim IdProducto As Integer
        Dim Barras As String
        Dim DatosReferencia As New DataSet
        Dim Referencia As String
        Dim DataSetFotosPS As New DataSet
        Dim DataSetAtriPS As New DataSet
        Dim DataSetTemp As New DataSet

        Application.DoEvents()

        ' cod_LANG keeps the id of the last 'es' row; if there is none, it keeps its earlier
        ' value, which then goes into the product query.
        losDATOS = DATOS_TABLA("SELECT id_lang, iso_code FROM " & PrefijoBDAPS & "_lang WHERE iso_code= 'es'")
        If losDATOS.Tables(0).Rows.Count > 0 Then
            For Each ROW In losDATOS.Tables(0).Rows
                cod_LANG = ROW(0)
            Next
        End If
        losDATOS = Nothing
        Try
            ' Descargar_Imagen overwrites losDATOS while the loop below runs, but the loop is
            ' unaffected because For Each evaluates its rows collection once, before the first
            ' pass.
            losDATOS = DATOS_TABLA("SELECT id_product, name FROM " & PrefijoBDAPS & "_product_lang WHERE id_lang=" & cod_LANG & " AND name<>'' AND id_shop=1 ORDER BY name")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim ValorMaximo As Integer = (losDATOS.Tables(0).Rows.Count)
                lblSync.Text = "Sincronizando FOTOGRAFÍAS ..."
                Application.DoEvents()
                For Each ROW In losDATOS.Tables(0).Rows
                    ' Countdown of products still to process: with 3 rows the label shows 2, 1 and
                    ' then 0.
                    ValorMaximo = ValorMaximo - 1
                    lblSync.Text = "Sincronizando FOTOGRAFÍAS ... Quedan " & ValorMaximo
                    Application.DoEvents()
                    IdProducto = ROW("id_product")
                    Dim NombreProducto As String = ROW("name")
                    lblDetalle.Text = NombreProducto
                    Application.DoEvents()
                    'PRIMERO SACO TODOS LOS CAMPOS DEL PADRE
                    DatosReferencia = DATOS_TABLA("SELECT ean13, reference FROM " & PrefijoBDAPS & "_product WHERE id_product=" & IdProducto)
                    If DatosReferencia.Tables(0).Rows.Count > 0 Then
                        ' Barcode choice for the parent: ean13 when it is not null, empty or "0";
                        ' otherwise a 13-digit time stamp from the pattern HHmmssfffffff, so
                        ' 14:05:09.1234567 gives 1405091234567 and fallback names differ between
                        ' calls made at different instants.
                        For Each DATOS In DatosReferencia.Tables(0).Rows
                            If IsDBNull(DATOS("ean13")) Then
                                If IsDBNull(DATOS("reference")) Then
                                    Barras = Format(Now, "HHmmssfffffff").ToString
                                    Referencia = Barras
                                Else
                                    Referencia = DATOS("reference")
                                    ' The reference is cut to 13 characters, the same length as
                                    ' the time-stamp fallback.
                                    If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Left(Referencia, 13)
                                    Barras = Format(Now, "HHmmssfffffff").ToString
                                End If
                            Else
                                If DATOS("ean13") = "" Or DATOS("ean13") = "0" Then
                                    If IsDBNull(DATOS("reference")) Then
                                        Barras = Format(Now, "HHmmssfffffff").ToString
                                        Referencia = Barras
                                    Else
                                        Referencia = DATOS("reference")
                                        If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Left(Referencia, 13)
                                        Barras = Format(Now, "HHmmssfffffff").ToString
                                    End If
                                Else
                                    Barras = DATOS("ean13")
                                    ' Prefixing with "" makes a DBNull reference concatenate to an
                                    ' empty string instead of failing the assignment.
                                    Referencia = "" & DATOS("reference")
                                    If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Left(Referencia, 13)
                                End If
                            End If
                            ' Commas become dots and both quote characters become an acute accent,
                            ' so O'Neil,2 ends up as O´Neil.2.
                            Referencia = Replace(Referencia, ",", ".")
                            Referencia = Replace(Referencia, "'", "´")
                            Referencia = Replace(Referencia, """", "´")


                            ' Saves the parent cover as <Barras>.jpg.
                            Descargar_Imagen(IdProducto, Barras)

                            ' Descargar_Imagen looks images up by product id and cover = 1, so
                            ' each combination stores the same cover photo again under its own
                            ' barcode.
                            DataSetAtriPS = DATOS_TABLA("SELECT ean13, reference FROM " & PrefijoBDAPS & "_product_attribute WHERE id_product= " & IdProducto)
                            If DataSetAtriPS.Tables(0).Rows.Count > 0 Then
                                For Each DATOS_PSA In DataSetAtriPS.Tables(0).Rows
                                    If IsDBNull(DATOS_PSA("ean13")) Then
                                        Barras = Format(Now, "HHmmssfffffff").ToString
                                    Else
                                        If DATOS_PSA("ean13") = "" Or DATOS_PSA("ean13") = "0" Then
                                            Barras = Format(Now, "HHmmssfffffff").ToString
                                        Else
                                            Barras = DATOS_PSA("ean13")
                                        End If
                                    End If
                                    Descargar_Imagen(IdProducto, Barras)
                                    Application.DoEvents()
                                Next
                            End If

                            ' A stop request is checked once per parent row, after its
                            ' combinations; jumping out skips clearing lblDetalle.
                            If flagDETENER Then GoTo LaSalida
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any exception ends the whole product loop; after the message, execution falls
            ' through to the same closing steps as a normal finish.
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()
LaSalida:

        lblSync.Text = "Descarga de fotografías finalizada"
        Application.DoEvents()
        If Not FlagErrorConexion Then
            MessageBox.Show("Las imágenes de los productos se han almacenado en:" & ControlChars.NewLine &
                            "C:\EvvoLin\LorroRex\Imagenes\")
        End If

        ' With FlagReloj at 2, the next Timer1 tick, 2000 ms later, closes the form.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Downloads the cover for every combination whose ean13 is not null, ordered by product id,
    ''' with no parent pass and no time-stamp fallback. An empty ean13 reaches Descargar_Imagen as
    ''' an empty barcode, so that file is named by product id. Both exit paths schedule the close.
    ''' </summary>
    Private Sub Descargar_Fotos()
        ' Descargar_Imagen has its own error handler, so only failures in the query or this loop
        ' reach fallo.
        On Error GoTo fallo
        Dim DatosFotos As DataSet = DATOS_TABLA("SELECT ean13, id_product FROM " & PrefijoBDAPS & "_product_attribute WHERE ean13 IS NOT NULL ORDER BY id_product")
        For Each RW In DatosFotos.Tables(0).Rows
            Me.Descargar_Imagen(RW("id_product"), RW("ean13"))
        Next

        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
fallo:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the product's cover image and downloads it from the shop's image folder. It saves the
    ''' file as &lt;vBarras&gt;.jpg, or as &lt;id_product&gt;.jpg when vBarras is empty, overwriting
    ''' any existing file.
    ''' </summary>
    Private Sub Descargar_Imagen(ElId As Integer, vBarras As String)
        Dim Dirección As String
        On Error GoTo fallo
        Dim Lafoto As String
        Dim Longitud As String
        losDATOS = DATOS_TABLA("SELECT id_product, id_image FROM " & PrefijoBDAPS & "_image WHERE id_product= " & ElId & " AND cover= 1")
        If losDATOS.Tables(0).Rows.Count > 0 Then

            For Each RW In losDATOS.Tables(0).Rows
                ' ElId is reused to hold the image id, and the URL path is built from its string
                ' copy in Longitud.
                ElId = RW("id_image").ToString
                Longitud = RW("id_image").ToString
                Lafoto = ElId & FotoPrestashop
                lblDetalle.Text = "Descargando imagen del producto con id " & RW("id_product")
                ' Each digit of the image id becomes one folder level: id_image 123 gives
                ' DominioTienda/img/p/1/2/3/123 followed by FotoPrestashop. Only ids of one to six
                ' digits are given a URL.
                Select Case Len(Longitud)
                    Case 1
                        Dirección = DominioTienda & "/img/p/" & Longitud & "/" & Lafoto
                    Case 2
                        Dirección = DominioTienda & "/img/p/" & Mid(Longitud, 1, 1) & "/" & Mid(Longitud, 2, 1) & "/" & Lafoto
                    Case 3
                        Dirección = DominioTienda & "/img/p/" & Mid(Longitud, 1, 1) & "/" & Mid(Longitud, 2, 1) & "/" & Mid(Longitud, 3, 1) & "/" & Lafoto
                    Case 4
                        Dirección = DominioTienda & "/img/p/" & Mid(Longitud, 1, 1) & "/" & Mid(Longitud, 2, 1) & "/" & Mid(Longitud, 3, 1) & "/" & Mid(Longitud, 4, 1) & "/" & Lafoto
                    Case 5
                        Dirección = DominioTienda & "/img/p/" & Mid(Longitud, 1, 1) & "/" & Mid(Longitud, 2, 1) & "/" & Mid(Longitud, 3, 1) & "/" & Mid(Longitud, 4, 1) & "/" & Mid(Longitud, 5, 1) & "/" & Lafoto
                    Case 6
                        Dirección = DominioTienda & "/img/p/" & Mid(Longitud, 1, 1) & "/" & Mid(Longitud, 2, 1) & "/" & Mid(Longitud, 3, 1) & "/" & Mid(Longitud, 4, 1) & "/" & Mid(Longitud, 5, 1) & "/" & Mid(Longitud, 6, 1) & "/" & Lafoto
                End Select
                'Ahora voy a bajar la foto y la guardo en el PC
                If vBarras <> "" Then
                    ' Waits one second before each download that is named by barcode.
                    Thread.Sleep(1000)
                    ' Arguments: empty user name and password, no progress dialog, a 5000 ms
                    ' connection timeout, and overwrite of an existing file.
                    My.Computer.Network.DownloadFile(Dirección, "C:\EvvoLin\LorroRex\Imagenes\" & vBarras & ".jpg", "", "", False, 5000, True)
                    Application.DoEvents()
                Else
                    My.Computer.Network.DownloadFile(Dirección, "C:\EvvoLin\LorroRex\Imagenes\" & RW("id_product") & ".jpg", "", "", False, 5000, True)
                    Application.DoEvents()
                End If
            Next
        End If
        Exit Sub
' Any failure, a download timeout included, shows the message and abandons the remaining rows for
' this product; the caller then carries on with its next call.
fallo:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Each tick runs one phase chosen by FlagReloj: 1 dispatches the operation selected by
    ''' CONTROL, and 2 closes the form. The timer is disabled first, so each phase runs only once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Select Case FlagReloj
            Case 1
                Timer1.Enabled = False
                ' Operations 2 and 3 skip loading the shop, supplier and season combo boxes; every
                ' other value loads them before dispatch.
                Select Case CONTROL
                    Case 2, 3
                    Case Else
                        CARGAR_CB_TIENDAS(cbTiendas)
                        CARGAR_CB_PROVEEDORES(cbProveedor)
                        CARGAR_CB_TEMPORADAS(cbTemporada)
                End Select
                Select Case CONTROL
                    Case 1
                        ' Answering No leaves the timer disabled and the form open, with nothing
                        ' run.
                        If MessageBox.Show("¿Está seguro que desea sincronizar los productos de Prestashop?" & vbCrLf & "Esta operación borrará los productos actuales del programa e introducirá los de Prestashop", "Sincronización", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Exit Sub
                        End If
                        Sincronizar_Todo()
                    Case 2
                        Crear_Tablas()
                    Case 3
                        Comprobar_Tablas()
                    Case 4
                        ' Yes sets FlagCrearEnTienda and shows PanelTiendas instead of running the
                        ' sync here; No clears the flag and runs the update sync at once.
                        If MessageBox.Show("Esta operación creará los productos. ¿Desea prepararlos directamente para su venta también?", "Sincronización", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            FlagCrearEnTienda = True
                            PanelTiendas.Visible = True
                        Else
                            FlagCrearEnTienda = False
                            Sincronizar_Actualizaciones()
                        End If
                    Case 5
                        ' Cases 5, 7 and 33 only make the supplier panel visible.
                        panelProveedores.Visible = True
                    Case 6
                        Sincronizar_NombreDeFotosMayoral()
                    Case 7
                        panelProveedores.Visible = True
                    Case 8
                        Regularizacion_Stock()
                    Case 9
                        Sincronizar_NombreDeFotosPepeJeans()
                    Case 10
                        Sincronizar_NombreDeFotosTuttoPiccolo()
                    Case 11
                        Sincronizar_NombreDeFotosTucTuc()
                    Case 12
                        Reconstruccion_de_Atributos()
                    Case 13
                        Sincronizar_NombreDeFotosTommyHilfiger()
                    Case 14
                        Sincronizar_NombreDeFotosTiffosi()
                    Case 15
                        Preciosa099()
                    Case 16
                        BackupLocal()
                    Case 17
                        Borrar_Fotos_huerfanas()
                    Case 18
                        Borrar_Fotos_huerfanasTienda()
                    Case 19
                        BorrarEspacioReferencias()
                    Case 20
                        BorrarIDInutiles()
                    Case 21
                        Sincronizar_Metas()
                    Case 22
                        Descargar_Fotos()
                    Case 23
                        Reconstruir_Fotos_Producto()
                    Case 24
                        Actualizar_Categorias_Prestashop()
                    Case 25
                        Actualizar_Dtos_Prestashop()
                    Case 26
                        Actualizar_Metas_Prestashop()
                    Case 27
                        Reparar_Combinaciones()
                    Case 28
                        Limpiar_Cache()
                    Case 29
                        Borrar_Stock0()
                    Case 30
                        Sincronizar_NombreDeFotosIpanema()
                    Case 31
                        Importacion_Clientes_Excel()
                    Case 32
                        Importacion_Proveedores_Excel()
                    Case 33
                        panelProveedores.Visible = True
                    Case 34
                        Preciosa000()
                    Case 35
                        Purgar_Atributos()
                    Case 36
                        Sincronizar_NombreDeFotosAbelyLula()
                    Case 37
                        Sincronizar_NombreDeFotosChicco()
                    Case 38
                        Sincronizar_NombreDeFotosSINFILTROS()
                    Case 39
                        ' Cases 22 and 39 run the two download routines in this class, and both
                        ' schedule the form to close when they finish.
                        Sincronizar_Fotos_Prestashop()
                    Case 40
                        Varias_Fotos_PS()
                End Select
            Case 2
                Timer1.Enabled = False
                Close()
        End Select
    End Sub
End Class
