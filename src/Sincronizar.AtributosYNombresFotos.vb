' Maintenance routines of the Sincronizar form that rebuild and tidy product attribute data and
' copy product photos into the image folder. Each routine reads rows through DATOS_TABLA and
' writes through the shared dbCommand, one SQL statement at a time. Progress is shown in lblSync,
' and Application.DoEvents is called so the form keeps repainting during long loops. The attribute
' rebuild empties the attribute, link and combination tables and refills them by parsing each
' variant's text description. The two purge routines remove rows whose product is gone or whose
' stock adds up to zero, and the two photo routines match JPEG file names against product
' references. Every completed run ends by setting FlagReloj to 2 and re-enabling Timer1 with a
' 2000 ms interval; Purgar_Atributos and the photo loops also stop early when flagDETENER is set.
Option Explicit On

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    'LOS DE ATRIBUTOS
    Private Sub Reconstruccion_de_Atributos()
        ' Any runtime error jumps to err_, which shows the error description and number and ends
        ' the rebuild there.
        On Error GoTo err_

        Dim miAtributoColor, miAtributoTalla As Integer
        Dim numero_var, dÓnde As Integer
        Dim Color, Talla As String
        Dim RsVariantes, RsAtributo As DataSet
        Dim RowVariante, RowAtributo As DataRow
        Dim id_atributo As Integer

        lblSync.Text = "Preparando operación ..."
        Application.DoEvents()

        'Borro la tabla de atributos y la de enlaces
        dbCommand.CommandText = "DELETE FROM tpv_atributos"
        ' All three tables are emptied first, so every attribute, link and combination row
        ' afterwards comes only from the variant descriptions parsed below, and the MAX(id)+1
        ' numbering restarts at 1.
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "DELETE FROM tpv_atributos_enlace"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion"
        dbCommand.ExecuteNonQuery()

        Application.DoEvents()

        ' These are the ids of the Color and Talla attribute groups; every lookup and insert below
        ' is scoped to one of these two groups.
        miAtributoColor = ID_GATRIBUTO("Color")
        miAtributoTalla = ID_GATRIBUTO("Talla")

        ' There is one pass per variant row: its descripcion is parsed for a Color value and a
        ' Talla value, and each non-empty value is linked to the row's id_combinacion.
        RsVariantes = DATOS_TABLA("SELECT descripcion, id_combinacion FROM tpv_productos_atributos")
        For Each RowVariante In RsVariantes.Tables(0).Rows()
            ' Both values are reset for each row, so a value parsed for the previous variant is
            ' never carried into this one.
            Color = "" : Talla = ""
            lblSync.Text = "Reconstruyendo combinación: " & RowVariante.Item("descripcion")
            Application.DoEvents()

            ' The value is the text after the first colon following the word Color, up to the next
            ' '|' or the end of the string. Example: for 'Color : Rojo | Talla : M' the colon is
            ' at 7 and the bar at 14, so Mid starts at 9 for 14-7-2 = 5 characters, giving 'Rojo '
            ' and, after Trim, 'Rojo'.
            numero_var = InStr(RowVariante.Item("descripcion"), "Color")
            If numero_var > 0 AndAlso InStr(numero_var, RowVariante.Item("descripcion"), ":") > 0 Then
                ' The block is entered only when a ':' follows "Color", so numero_var stays above
                ' 0 for the next InStr.
                numero_var = InStr(numero_var, RowVariante.Item("descripcion"), ":")
                ' The search for '|' starts at the colon, so a bar that appears earlier in the
                ' text is ignored.
                dÓnde = InStr(numero_var, RowVariante.Item("descripcion"), "|")

                If dÓnde = 0 Then
                    ' With no bar after the colon the value runs to the end of the string; the
                    ' length passed to Mid can exceed what remains, and Mid simply stops at the
                    ' end.
                    dÓnde = Len(RowVariante.Item("descripcion"))
                    Color = Trim(Mid(RowVariante.Item("descripcion"), numero_var + 2, (dÓnde - numero_var) + 1))
                Else
                    ' Both branches start two characters after the colon, so one separator
                    ' character, such as a space, is expected between the colon and the value.
                    Color = Trim(Mid(RowVariante.Item("descripcion"), numero_var + 2, dÓnde - numero_var - 2))
                End If
            End If

            ' Talla is parsed the same way, searched independently from the start of the
            ' description, so the order of the two parts in the text does not matter.
            numero_var = InStr(RowVariante.Item("descripcion"), "Talla")
            If numero_var > 0 AndAlso InStr(numero_var, RowVariante.Item("descripcion"), ":") > 0 Then
                numero_var = InStr(numero_var, RowVariante.Item("descripcion"), ":")
                dÓnde = InStr(numero_var, RowVariante.Item("descripcion"), "|")

                If dÓnde = 0 Then
                    ' Example: in 'Color : Rojo | Talla : M' the Talla colon is at 22 and the
                    ' length is 24, so Mid starts at 24 for 24-22+1 = 3 characters and returns
                    ' 'M'.
                    dÓnde = Len(RowVariante.Item("descripcion"))
                    Talla = Trim(Mid(RowVariante.Item("descripcion"), numero_var + 2, (dÓnde - numero_var) + 1))
                Else
                    Talla = Trim(Mid(RowVariante.Item("descripcion"), numero_var + 2, dÓnde - numero_var - 2))
                End If
            End If

            'Incorporo Color
            If Color <> "" Then
                ' This looks up an attribute with this exact name already linked to the Color
                ' group. Because the tables were emptied at the start, a hit can only be an
                ' attribute created earlier in this same run, so variants sharing a colour share
                ' one attribute id.
                RsAtributo = DATOS_TABLA("SELECT AT.id AS ID_ATTR, ATE.id_atributos_grupos AS IDG_ATTR FROM tpv_atributos AT" _
                                         & " INNER JOIN tpv_atributos_enlace ATE ON AT.id = ATE.id_atributo" _
                                         & " WHERE AT.nombre= '" & Replace(Color, "'", "''") & "'" _
                                         & " AND ATE.id_atributos_grupos= " & miAtributoColor)
                If RsAtributo.Tables(0).Rows.Count > 0 Then
                    RowAtributo = RsAtributo.Tables(0).Rows(0)
                    ' Only the first matching row is used. On a match the combination is linked to
                    ' the existing id, and the creation block below is skipped by jumping to
                    ' SIGUIENTE_COLOR.
                    If RowAtributo.Item("IDG_ATTR") = miAtributoColor Then
                        'Ya existe ese atributo así que lo enlazo sólo a la combinación
                        id_atributo = RowAtributo.Item("ID_ATTR")
                        dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion" _
                                                & " SET id_combinacion=" & RowVariante.Item("id_combinacion") _
                                                & ",id_atributo=" & id_atributo _
                                                & ",id_gatributo=" & miAtributoColor
                        dbCommand.ExecuteNonQuery()
                        GoTo SIGUIENTE_COLOR
                    End If
                End If
                'Si no existe el atributo se crea
                RsAtributo = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                RowAtributo = RsAtributo.Tables(0).Rows(0)
                ' New ids are MAX(id)+1 over tpv_atributos, or 1 when the table is empty and MAX
                ' returns NULL. Example: after 'Rojo' got 1 and 'M' got 2, a new 'Azul' gets 3.
                ' Colours and sizes draw from this one sequence.
                If IsDBNull(RowAtributo.Item("MAXIMO")) Then id_atributo = 1 Else id_atributo = RowAtributo.Item("MAXIMO") + 1
                ' A new attribute needs both its own row and a link row tying it to the Color
                ' group. The lookup above joins on tpv_atributos_enlace, so without the link it
                ' would not find the attribute, and the next variant with the same colour would
                ' create another one.
                dbCommand.CommandText = "INSERT INTO tpv_atributos" _
                                        & " SET id=" & id_atributo _
                                        & ",nombre='" & Replace(Color, "'", "''") & "'"
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace" _
                                        & " SET id_atributo=" & id_atributo _
                                        & ",id_atributos_grupos=" & miAtributoColor
                dbCommand.ExecuteNonQuery()

                'Y lo enlazo a la combinación
                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion" _
                                        & " SET id_combinacion=" & RowVariante.Item("id_combinacion") _
                                        & ",id_atributo=" & id_atributo _
                                        & ",id_gatributo=" & miAtributoColor
                dbCommand.ExecuteNonQuery()
            End If

' Execution arrives here after a new colour was created, after an existing one was reused, or
' directly when no colour was parsed.
SIGUIENTE_COLOR:

            'Aquí las tallas
            If Talla <> "" Then
                'Incorporo Talla
                RsAtributo = DATOS_TABLA("SELECT AT.id AS ID_ATTR, ATE.id_atributos_grupos AS IDG_ATTR FROM tpv_atributos AT" _
                                         & " INNER JOIN tpv_atributos_enlace ATE ON AT.id = ATE.id_atributo" _
                                         & " WHERE AT.nombre= '" & Replace(Talla, "'", "''") & "'" _
                                         & " AND ATE.id_atributos_grupos= " & miAtributoTalla)
                ' Sizes are handled the same way as colours, but for the Talla group. On a match
                ' the jump goes to SIGUIENTE_VARIANTE, the end of the loop body, so the next
                ' variant starts.
                If RsAtributo.Tables(0).Rows.Count > 0 Then
                    RowAtributo = RsAtributo.Tables(0).Rows(0)
                    If RowAtributo.Item("IDG_ATTR") = miAtributoTalla Then
                        'Ya existe ese atributo así que lo enlazo sólo a la combinación
                        id_atributo = RowAtributo.Item("ID_ATTR")
                        dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion" _
                                                & " SET id_combinacion=" & RowVariante.Item("id_combinacion") _
                                                & ",id_atributo=" & id_atributo _
                                                & ",id_gatributo=" & miAtributoTalla
                        dbCommand.ExecuteNonQuery()
                        GoTo SIGUIENTE_VARIANTE
                    End If
                End If
                'Si no existe el atributo se crea
                RsAtributo = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                RowAtributo = RsAtributo.Tables(0).Rows(0)
                ' This uses the same MAX(id)+1 numbering, so a size created right after a colour
                ' takes the next id.
                If IsDBNull(RowAtributo.Item("MAXIMO")) Then id_atributo = 1 Else id_atributo = RowAtributo.Item("MAXIMO") + 1
                dbCommand.CommandText = "INSERT INTO tpv_atributos" _
                                        & " SET id=" & id_atributo _
                                        & ",nombre='" & Replace(Talla, "'", "''") & "'"
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace" _
                                        & " SET id_atributo=" & id_atributo _
                                        & ",id_atributos_grupos=" & miAtributoTalla
                dbCommand.ExecuteNonQuery()

                'Y lo enlazo a la combinación
                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion" _
                                        & " SET id_combinacion=" & RowVariante.Item("id_combinacion") _
                                        & ",id_atributo=" & id_atributo _
                                        & ",id_gatributo=" & miAtributoTalla
                dbCommand.ExecuteNonQuery()
            End If
SIGUIENTE_VARIANTE:
        Next

        ' This point is reached only after every variant was processed; Timer1 is then re-armed to
        ' fire after 2000 ms with FlagReloj at 2.
        lblSync.Text = "Reconstruccion de atributos finalizada"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub

err_:
        MsgBox(Err.Description & " " & Err.Number(), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' This routine deletes variant rows whose product id no longer exists in tpv_productos, after
    ''' the user confirms.
    ''' </summary>
    Private Sub Purgar_Atributos()
        Dim RsGeneral, RsComprobacion As DataSet
        Dim RowGeneral As DataRow

        ' Answering No jumps to FIN_, which re-arms Timer1 without touching the database.
        If MessageBox.Show("¿Está seguro que desea borrar los atributos huérfanos?", "CONFIRME", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            GoTo FIN_
        End If

        ' The error handler is installed only after the prompt, so it covers just the database
        ' work.
        On Error GoTo err_
        'Primero borro los atributos de las combinaciones no existentes
        lblSync.Text = "Preparando operación ..."
        Application.DoEvents()

        ' Each distinct product id that owns variant rows is checked against tpv_productos, and
        ' the variants of a missing product are deleted with one statement per id. Example: if
        ' variants reference ids 5 and 8 and only 5 exists, all variant rows of 8 are removed.
        RsGeneral = DATOS_TABLA("SELECT DISTINCT(id_producto) FROM tpv_productos_atributos ORDER BY id_producto")
        For Each RowGeneral In RsGeneral.Tables(0).Rows()
            lblSync.Text = "Comprobando ID " & RowGeneral.Item("id_producto")
            Application.DoEvents()
            RsComprobacion = DATOS_TABLA("SELECT id FROM tpv_productos WHERE id= " & RowGeneral.Item("id_producto"))
            If RsComprobacion.Tables(0).Rows.Count = 0 Then
                dbCommand.CommandText = "DELETE FROM tpv_productos_atributos" _
                                        & " WHERE id_producto= " & RowGeneral.Item("id_producto")
                dbCommand.ExecuteNonQuery()
                lblSync.Text = "Borrando atributos del ID " & RowGeneral.Item("id_producto")
                Application.DoEvents()
            End If

            ' The stop flag is checked once per product id; a stop jumps past the success message
            ' straight to the timer re-arm.
            If flagDETENER Then GoTo Salir
        Next

        lblSync.Text = "Atributos huérfanos borrados correctamente"
        Application.DoEvents()
Salir:
FIN_:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub

err_:
        MsgBox(Err.Description & " " & Err.Number(), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' This routine removes, after confirmation, barcodes whose stock totals zero, and also removes
    ''' the product once nothing else refers to it.
    ''' </summary>
    Private Sub Borrar_Stock0()
        Dim RsGeneral, RsComprobacion As DataSet
        Dim RowGeneral As DataRow

        ' Nothing is deleted unless the user confirms; No goes to FIN_ and only re-arms the timer.
        If MessageBox.Show("¿Desea realmente borrar definitiva y completamente del programa los productos con stock 0?" & vbNewLine & _
                           "Esta operación es irreversible. ¿Desea continuar?", "Borrar completamente productos con stock 0", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            GoTo FIN_
        End If

        On Error GoTo err_

        lblSync.Text = "Preparando operación ..."
        Application.DoEvents()

        ' The per-store rows are grouped by barcode, and only barcodes whose quantities add up to
        ' exactly 0 across all their rows are kept; id and nombre come from a row of the group.
        ' Example: a barcode with rows of 2 and -2 qualifies, while one with 0 and 1 does not.
        RsGeneral = DATOS_TABLA("SELECT id, nombre, ean13 FROM tpv_productos_tienda" _
                                & " GROUP BY ean13" _
                                & " HAVING SUM(cantidad)=0")
        For Each RowGeneral In RsGeneral.Tables(0).Rows()
            lblSync.Text = "Borrando producto: " & RowGeneral.Item("nombre")
            Application.DoEvents()
            ' Every store row and every variant row carrying that barcode is removed.
            dbCommand.CommandText = "DELETE FROM tpv_productos_tienda" _
                                    & " WHERE ean13='" & Replace(RowGeneral.Item("ean13").ToString(), "'", "''") & "'"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos" _
                                    & " WHERE ean13='" & Replace(RowGeneral.Item("ean13").ToString(), "'", "''") & "'"
            dbCommand.ExecuteNonQuery()

            ' The product row is deleted only when no store row with its id and no variant row
            ' with that id_producto remain. Example: if product 10 has barcodes A totalling 0 and
            ' B totalling 3, deleting A leaves B's store rows for id 10, so product 10 stays.
            RsComprobacion = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda" _
                                     & " WHERE id= " & RowGeneral.Item("id"))
            'Si ya no importa si es full o en generico
            'Se mira si es la última tienda
            If RsComprobacion.Tables(0).Rows.Count = 0 Then
                RsComprobacion = Nothing
                RsComprobacion = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos" _
                                       & " WHERE id_producto= " & RowGeneral.Item("id"))
                If RsComprobacion.Tables(0).Rows.Count = 0 Then
                    dbCommand.CommandText = "DELETE FROM tpv_productos" _
                                        & " WHERE id=" & RowGeneral.Item("id")
                    dbCommand.ExecuteNonQuery()
                End If
            End If
        Next
        lblSync.Text = "Borrado de productos sin stock finalizado"
        Application.DoEvents()

FIN_:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub

err_:
        MsgBox(Err.Description & " " & Err.Number(), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Each top-level .jpg in a chosen folder is copied into C:\EvvoLin\LorroRex\Imagenes under the
    ''' barcode of every product whose referencia equals the file name, and also under each of that
    ''' product's variant barcodes.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosSINFILTROS()
        Dim RsGeneral, RsGeneral2 As DataSet
        Dim RowGeneral, RowGeneral2 As DataRow
        Dim respuesta As DialogResult
        Dim rutaImagenes As String
        Dim barras, referencia As String
        Dim id_producto As Integer

        On Error GoTo err_

        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            respuesta = .ShowDialog()

            If respuesta = Windows.Forms.DialogResult.OK Then
                ' Only files directly in the selected folder are read. Example: 'AB12.jpg' gives
                ' referencia 'AB12'; if product 7 has that reference with barcode X and variants Y
                ' and Z, the photo is written as X.jpg, Y.jpg and Z.jpg.
                For Each rutaImagenes In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")
                    referencia = System.IO.Path.GetFileNameWithoutExtension(rutaImagenes)
                    lblSync.Text = "Buscando código de barras de " & referencia
                    Application.DoEvents()


                    RsGeneral = DATOS_TABLA("SELECT id, ean13 FROM tpv_productos" _
                                            & " WHERE referencia= '" & Replace(referencia, "'", "''") & "'")
                    If RsGeneral.Tables(0).Rows.Count > 0 Then
                        For Each RowGeneral In RsGeneral.Tables(0).Rows()
                            id_producto = RowGeneral.Item("id")
                            barras = RowGeneral.Item("ean13")
                            ' The overwrite flag is True, so an existing photo with the same
                            ' barcode is replaced, and when several files map to one barcode the
                            ' last one copied remains.
                            System.IO.File.Copy(rutaImagenes, "C:\EvvoLin\LorroRex\Imagenes\" & barras & ".jpg", True)

                            RsGeneral2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos" _
                                                     & " WHERE id_producto= " & id_producto)
                            If RsGeneral2.Tables(0).Rows.Count > 0 Then
                                For Each RowGeneral2 In RsGeneral2.Tables(0).Rows()
                                    System.IO.File.Copy(rutaImagenes, "C:\EvvoLin\LorroRex\Imagenes\" & RowGeneral2.Item("ean13") & ".jpg", True)
                                Next
                            End If
                        Next
                    End If

                    ' Both result sets are cleared on each pass, so the next file's lookup starts
                    ' from fresh results.
                    RsGeneral = Nothing
                    RsGeneral2 = Nothing

                    ' Stop requests are honoured between files, never while copying one file's
                    ' set.
                    If flagDETENER Then GoTo Salir
                Next
            End If
            .Dispose()
        End With

Salir:
        ' This is also reached when the folder dialog is cancelled or the run is stopped; the
        ' message appears only when the run went through every file.
        If respuesta = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub

' This handler also re-arms Timer1 after showing the error, so the timer cycle resumes even after
' a failed copy.
err_:
        MsgBox(Err.Description & " " & Err.Number())
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' This does the same copying as the unfiltered routine, but the product lookup is narrowed to
    ''' the supplier and season chosen in cbProveedor and cbTemporada, and the file name is adjusted
    ''' before matching.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotos()
        Dim RsGeneral, RsGeneral2 As DataSet
        Dim RowGeneral, RowGeneral2 As DataRow
        Dim respuesta As DialogResult
        Dim rutaImagenes As String
        Dim barras, referencia As String
        Dim id_producto, espacio As Integer
        Dim BarraSiNo As Boolean

        On Error GoTo err_

        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            respuesta = .ShowDialog()

            If respuesta = Windows.Forms.DialogResult.OK Then
                ' The answer fixes how every file name in the folder is turned into a reference.
                If MessageBox.Show("¿Desea colocar una barra / en los espacios en blanco?", "Renombrar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    BarraSiNo = True
                Else
                    BarraSiNo = False
                End If
                For Each rutaImagenes In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")
                    referencia = System.IO.Path.GetFileNameWithoutExtension(rutaImagenes)
                    ' On No, the reference is the part before the first space. Example: 'AB12
                    ' azul.jpg' matches reference 'AB12'.
                    If Not BarraSiNo Then
                        espacio = InStr(referencia, " ")
                        ' InStr returns 0 when there is no space, which the If treats as False, so
                        ' names without a space stay whole.
                        If espacio Then
                            referencia = Microsoft.VisualBasic.Left(referencia, espacio - 1)
                        End If
                    Else
                        ' On Yes, files whose name contains '(' are skipped entirely and every
                        ' space becomes '/'. Example: 'AB 12.jpg' matches 'AB/12', while 'AB 12
                        ' (2).jpg' is passed over.
                        espacio = InStr(referencia, "(")
                        If espacio Then
                            GoTo SIGUIENTE
                        End If
                        referencia = Replace(referencia, " ", "/")
                    End If

                    lblSync.Text = "Buscando código de barras de " & referencia
                    Application.DoEvents()


                    ' The supplier value is what CODIGO_PROVEEDOR returns for cbProveedor's text;
                    ' only products matching reference, supplier and season receive the photo.
                    RsGeneral = DATOS_TABLA("SELECT id, ean13 FROM tpv_productos" _
                                            & " WHERE referencia= '" & Replace(referencia, "'", "''") _
                                            & "' AND proveedor=" & CODIGO_PROVEEDOR(cbProveedor.Text) _
                                            & " AND temporada= '" & Replace(cbTemporada.Text, "'", "''") & "'")
                    If RsGeneral.Tables(0).Rows.Count > 0 Then
                        For Each RowGeneral In RsGeneral.Tables(0).Rows()
                            id_producto = RowGeneral.Item("id")
                            barras = RowGeneral.Item("ean13")
                            System.IO.File.Copy(rutaImagenes, "C:\EvvoLin\LorroRex\Imagenes\" & barras & ".jpg", True)

                            RsGeneral2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos" _
                                                     & " WHERE id_producto= " & id_producto)
                            If RsGeneral2.Tables(0).Rows.Count > 0 Then
                                For Each RowGeneral2 In RsGeneral2.Tables(0).Rows()
                                    System.IO.File.Copy(rutaImagenes, "C:\EvvoLin\LorroRex\Imagenes\" & RowGeneral2.Item("ean13") & ".jpg", True)
                                Next
                            End If
                        Next
                    End If

' Skipped files jump here, so the stop flag is still checked for them.
SIGUIENTE:
                    If flagDETENER Then GoTo Salir
                Next
            End If
            .Dispose()
        End With

Salir:
        ' The success message appears only when a folder was chosen and no stop was requested.
        If respuesta = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub

err_:
        MsgBox(Err.Description & " " & Err.Number())
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub
End Class
