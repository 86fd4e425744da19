' Copies product photos from a folder the user picks into a fixed images folder. Each copy is
' named after an EAN-13 barcode stored in the database for the product and colour encoded in the
' photo's file name. All four routines follow one pattern: show FolderBrowserDialog1, walk the
' top-level .jpg files, split each name into a reference and a colour, find the product, then copy
' the photo once per product barcode and once per matching colour-attribute barcode, and finally
' report and re-arm Timer1. They differ in how the name is split, how the supplier is chosen and
' whether the colour code is first translated to a colour name through a per-supplier table. Text
' placed in queries goes through TextoSQL, and flagDETENER is polled after each file so a run can
' stop between files.
Imports System.IO

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    'Prepara un texto para incluirlo entre comillas en una consulta SQL
    Private Function TextoSQL(ByVal valor As String) As String
        ' Backslashes and single quotes are both doubled, so O'Neil\A becomes O''Neil\\A. The
        ' result is always placed between single quotes in the queries below, while numeric ids
        ' are concatenated without it.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Expects names of the form REFERENCIA_COLOR with exactly one underscore, optionally ending in
    ''' -1 to -7. Unlike the other routines, it matches the reference against the supplier and
    ''' season chosen in cbProveedor and cbTemporada, so several products can match.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosReferenciaColor()
        ' Any runtime error, such as a failed copy or query, abandons the remaining files and
        ' jumps to err_, which still re-arms the timer.
        On Error GoTo err_

        Dim DS As DataSet, DS2 As DataSet
        Dim result As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            result = .ShowDialog()

            If result = DialogResult.OK Then
                ' Only the selected folder itself is searched, so subfolders are ignored.
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")
                    Dim name As String = Path.GetFileNameWithoutExtension(foundFile)

                    Dim InStr1, InStr2 As Integer
                    Dim str1, str2, str3 As String

                    'Separo la cadena en _
                    InStr1 = InStr(name, "_") 'busco el primer _
                    ' A name with no underscore is skipped silently. One with two or more
                    ' underscores is reported and skipped, so each bad name shows its own message
                    ' box.
                    If InStr1 <> 0 Then
                        str1 = Strings.Right(name, Len(name) - InStr1) 'str1 nunca debería contener el segundo _
                        InStr2 = InStr(str1, "_") 'busco el segundo _
                        If InStr2 <> 0 Then 'si está repetido es que hay algún error
                            MessageBox.Show("Hay más de un _ en el nombre de archivo. No válido: " & name, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            'OK, aquí solo puede haber uno
                            str3 = Strings.Left(name, InStr1 - 1) 'El primer segmento es la referencia
                            ' Example: for REF12_NEGRO-2, InStr1 is 6, str3 is REF12 and str2 is
                            ' NEGRO-2. The suffix stays in str2 and so becomes part of the colour
                            ' text matched below.
                            str2 = Strings.Right(name, Len(name) - InStr1) 'La segunda parte es el código del color

                            lblSync.Text = "Buscando código de barras de la referencia " & str3
                            ' DoEvents lets the label repaint and pending UI events run while the
                            ' loop keeps the UI thread busy.
                            Application.DoEvents()

                            ' The supplier code from CODIGO_PROVEEDOR is embedded without quotes,
                            ' while the reference and season are quoted through TextoSQL.
                            DS = DATOS_TABLA("SELECT id FROM tpv_productos WHERE referencia= '" & TextoSQL(str3) & "' AND proveedor= " & CODIGO_PROVEEDOR(cbProveedor.Text) & " AND " _
                                            & "temporada= '" & TextoSQL(cbTemporada.Text) & "'")

                            ' When no product matches, the photo is skipped without any message.
                            If DS.Tables(0).Rows.Count > 0 Then
                                Dim r As DataRow, r2 As DataRow

                                Dim id_ As Integer, tipo_archivo As String

                                For Each r In DS.Tables(0).Rows
                                    id_ = r.Item("id")
                                    DS2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_)
                                    If DS2.Tables(0).Rows.Count > 0 Then
                                        For Each r2 In DS2.Tables(0).Rows
                                            ' The last two characters choose the target:
                                            ' REF12_NEGRO-2 gives tipo_archivo -2 and is copied to
                                            ' ean13_2.jpg, while any ending other than -1 to -7
                                            ' goes to a plain ean13.jpg. Copies overwrite existing
                                            ' files, so when two photos map to the same target the
                                            ' one processed last remains.
                                            tipo_archivo = Strings.Right(name, 2)
                                            If tipo_archivo = "-1" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_1.jpg", True)
                                            ElseIf tipo_archivo = "-2" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_2.jpg", True)
                                            ElseIf tipo_archivo = "-3" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_3.jpg", True)
                                            ElseIf tipo_archivo = "-4" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_4.jpg", True)
                                            ElseIf tipo_archivo = "-5" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_5.jpg", True)
                                            ElseIf tipo_archivo = "-6" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_6.jpg", True)
                                            ElseIf tipo_archivo = "-7" Then
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & "_7.jpg", True)
                                            Else
                                                File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & ".jpg", True)
                                            End If
                                        Next
                                    End If
                                    'Busco si es una solución para dos colores (para el ean del color 2)
                                    DS2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_ & " AND descripcion LIKE 'Color: " & TextoSQL(str2) & "%'")
                                    ' The LIKE pattern is a prefix match, so colour NEGRO also
                                    ' matches a description such as Color: NEGRO MATE. Each
                                    ' matching attribute barcode gets a plain .jpg copy whatever
                                    ' the -N suffix was.
                                    If DS2.Tables(0).Rows.Count > 0 Then
                                        For Each r2 In DS2.Tables(0).Rows
                                            File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & ".jpg", True)
                                        Next
                                    End If
                                Next
                            End If
                        End If
                    End If
                    ' The stop flag is checked only after a file has been fully handled, so
                    ' stopping never interrupts the copies for the current photo.
                    If flagDETENER Then GoTo done_
                Next
            End If
            .Dispose()
        End With
' Also reached after cancelling the dialog or stopping; the completion message is shown only when
' the run was neither cancelled nor stopped.
done_:
        If result = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        ' FlagReloj is set to 2 and Timer1 is re-enabled at 2000 ms. The error path below repeats
        ' these three steps so the timer is re-armed whether or not the run fails.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
err_:
        ' Shows the error text and number. lblSync is not updated on this path, so it keeps the
        ' last reference searched.
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Expects REFERENCIA_CODIGO_resto, with at least two underscores and the colour code between
    ''' the first two. The supplier is fixed by name rather than taken from the combo box, and the
    ''' reference resolves to a single product id through ID_PRODUCTO_REF.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosPepeJeans()
        On Error GoTo err_

        Dim DS As DataSet, DS2 As DataSet
        Dim result As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            result = .ShowDialog()


            If result = DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim name As String = Path.GetFileNameWithoutExtension(foundFile)

                    Dim InStr1 As Integer
                    Dim str1, color_, codigo_color As String

                    'Separo la cadena en _

                    InStr1 = InStr(name, "_") 'busco el primer _
                    If InStr1 = 0 Then GoTo siguiente

                    str1 = Strings.Left(name, InStr1 - 1)
                    ' name is cut after the first underscore so the next InStr finds the second
                    ' one. For R100_05_front, str1 is R100 and name becomes 05_front.
                    name = Strings.Right(name, Len(name) - InStr1)

                    InStr1 = InStr(name, "_") 'busco el primer _
                    If InStr1 = 0 Then GoTo siguiente

                    ' codigo_color is 05 in that example. A name like R100__front yields an empty
                    ' code and is skipped by the Trim check.
                    codigo_color = Strings.Left(name, InStr1 - 1)

                    If Trim(codigo_color) = "" Then GoTo siguiente

                    color_ = codigo_color

                    lblSync.Text = "Buscando código de barras de la referencia " & str1
                    Application.DoEvents()

                    Dim id_ref As Integer, col_nombre As String


                    id_ref = ID_PRODUCTO_REF(str1, CODIGO_PROVEEDOR("Pepe Jeans"))

                    ' A result of -1 from ID_PRODUCTO_REF skips the file without any message.
                    If id_ref = -1 Then GoTo siguiente

                    ' The product's own barcode gets a plain .jpg copy before, and independently
                    ' of, the colour lookup.
                    DS = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_ref)
                    If DS.Tables(0).Rows.Count > 0 Then
                        Dim r2 As DataRow
                        For Each r2 In DS.Tables(0).Rows
                            File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & ".jpg", True)
                        Next
                    End If

                    ' The colour code is translated to colour names first. If the code is not in
                    ' the table, no attribute copies are made, although the product copy above has
                    ' already been written.
                    DS = DATOS_TABLA("SELECT nombre FROM tpv_colores_pepejeans WHERE codigo= '" & TextoSQL(color_) & "'")

                    If DS.Tables(0).Rows.Count > 0 Then

                        Dim r2r As DataRow
                        For Each r2r In DS.Tables(0).Rows
                            col_nombre = r2r.Item("nombre")

                            'Busco si es una solución para dos colores (para el ean del color 2)
                            DS2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_ref & " AND descripcion LIKE 'Color: " & TextoSQL(col_nombre) & "%'")
                            ' Each colour name is prefix-matched against the attribute
                            ' description, and every matching attribute barcode gets its own copy.
                            If DS2.Tables(0).Rows.Count > 0 Then
                                Dim r As DataRow
                                For Each r In DS2.Tables(0).Rows
                                    File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r.Item("ean13") & ".jpg", True)
                                Next
                            End If
                        Next

                        DS = Nothing

                    End If
' Every skip jumps here so the stop flag is still checked for files that were not processed.
siguiente:
                    If flagDETENER Then GoTo done_
                Next
            End If
            .Dispose()
        End With
done_:
        If result = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
err_:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Expects space-separated names whose first two words form the reference and whose third word
    ''' is the colour. That word is used directly in the attribute match, with no translation table.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosIpanema()
        On Error GoTo err_

        Dim DS As DataSet
        Dim result As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            result = .ShowDialog()


            If result = DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim name As String = Path.GetFileNameWithoutExtension(foundFile)

                    Dim InStr1 As Integer
                    Dim str1 As String, color_ As String = ""

                    'Separo la cadena en espacios

                    InStr1 = InStr(name, " ") 'busco el primer espacio
                    If InStr1 = 0 Then GoTo siguiente

                    ' Left takes InStr1 characters, so the first word keeps its trailing space.
                    ' For AB 123 NEGRO 1, str1 becomes AB 123 after the next step and name becomes
                    ' NEGRO 1.
                    str1 = Strings.Left(name, InStr1)
                    name = Strings.Right(name, Len(name) - InStr1)

                    InStr1 = InStr(name, " ") 'busco el siguiente espacio
                    If InStr1 = 0 Then GoTo siguiente

                    str1 = str1 & Strings.Left(name, InStr1 - 1)
                    name = Strings.Right(name, Len(name) - InStr1)

                    InStr1 = InStr(name, " ") 'busco el siguiente espacio
                    ' The colour needs a space after it. AB 123 NEGRO has only two spaces, so it
                    ' leaves color_ empty and the file is skipped.
                    If InStr1 <> 0 Then
                        color_ = Strings.Left(name, InStr1 - 1)
                    End If

                    If Trim(color_) = "" Then GoTo siguiente

                    lblSync.Text = "Buscando código de barras de la referencia " & str1
                    Application.DoEvents()

                    Dim id_ref As Integer


                    id_ref = ID_PRODUCTO_REF(str1, CODIGO_PROVEEDOR("Ipanema"))

                    If id_ref = -1 Then GoTo siguiente

                    ' Same order as the other routines: the plain product barcode copy first, then
                    ' one copy per attribute whose description starts with Color: followed by the
                    ' colour word.
                    DS = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_ref)
                    If DS.Tables(0).Rows.Count > 0 Then
                        Dim r As DataRow
                        For Each r In DS.Tables(0).Rows
                            File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r.Item("ean13") & ".jpg", True)
                        Next
                    End If

                    DS = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_ref & " AND descripcion LIKE 'Color: " & TextoSQL(color_) & "%'")

                    If DS.Tables(0).Rows.Count > 0 Then

                        Dim r As DataRow
                        For Each r In DS.Tables(0).Rows
                            File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r.Item("ean13") & ".jpg", True)
                        Next

                    End If
siguiente:
                    If flagDETENER Then GoTo done_
                Next
            End If
            .Dispose()
        End With
done_:
        If result = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
err_:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Expects REFERENCIA_CODIGO, where everything after the first underscore is the colour code.
    ''' That code is translated through this supplier's own colour table before the attribute match.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosTiffosi()
        On Error GoTo err_

        Dim DS As DataSet, DS2 As DataSet
        Dim result As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            result = .ShowDialog()


            If result = DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim name As String = Path.GetFileNameWithoutExtension(foundFile)

                    Dim InStr1 As Integer
                    Dim str1, color_, codigo_color As String

                    'Separo la cadena en _

                    InStr1 = InStr(name, "_") 'busco el primer _
                    If InStr1 = 0 Then GoTo siguiente

                    str1 = Strings.Left(name, InStr1 - 1)
                    name = Strings.Right(name, Len(name) - InStr1)

                    ' No second split is made. R200_12 gives code 12, while R200_12_b gives code
                    ' 12_b, which must then exist exactly as written in the colour table.
                    codigo_color = name

                    ' A name such as R200_, with nothing after the underscore, is skipped here.
                    If Trim(codigo_color) = "" Then GoTo siguiente

                    color_ = codigo_color

                    lblSync.Text = "Buscando código de barras de la referencia " & str1
                    Application.DoEvents()

                    Dim id_ref As Integer, col_nombre As String


                    id_ref = ID_PRODUCTO_REF(str1, CODIGO_PROVEEDOR("Tiffosi"))

                    If id_ref = -1 Then GoTo siguiente

                    DS = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_ref)
                    If DS.Tables(0).Rows.Count > 0 Then
                        Dim r2 As DataRow
                        For Each r2 In DS.Tables(0).Rows
                            File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r2.Item("ean13") & ".jpg", True)
                        Next
                    End If

                    DS = DATOS_TABLA("SELECT nombre FROM tpv_colores_tiffosi WHERE codigo= '" & TextoSQL(color_) & "'")

                    If DS.Tables(0).Rows.Count > 0 Then

                        Dim r2r As DataRow
                        For Each r2r In DS.Tables(0).Rows
                            col_nombre = r2r.Item("nombre")

                            'Busco si es una solución para dos colores (para el ean del color 2)
                            DS2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_ref & " AND descripcion LIKE 'Color: " & TextoSQL(col_nombre) & "%'")
                            If DS2.Tables(0).Rows.Count > 0 Then
                                Dim r As DataRow
                                For Each r In DS2.Tables(0).Rows
                                    File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & r.Item("ean13") & ".jpg", True)
                                Next
                            End If
                        Next

                        DS = Nothing

                    End If
siguiente:
                    ' Reached for processed and skipped files alike, so a stop request takes
                    ' effect before the next file is read.
                    If flagDETENER Then GoTo done_
                Next
            End If
            .Dispose()
        End With
done_:
        If result = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
err_:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

End Class
