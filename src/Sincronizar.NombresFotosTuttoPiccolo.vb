' Copies product photos from a user-chosen folder into C:\EvvoLin\LorroRex\Imagenes, naming each
' copy after a barcode (ean13) looked up from the photo's file name, with one routine per supplier
' naming scheme, and also rounds stored prices down to end in 99. Each photo routine shows
' FolderBrowserDialog1, walks the top-level .jpg files, resolves a reference through
' ID_PRODUCTO_REF and CODIGO_PROVEEDOR, and then copies the file once per matching ean13 in
' tpv_productos and tpv_productos_atributos. The routines share lblSync for progress and
' flagDETENER as a stop signal checked after each file, and they end by arming Timer1 with
' FlagReloj = 2. btnAceptarProveedor_Click checks that a supplier and a season are selected and
' then dispatches on CONTROL.
Imports System.IO
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Drawing
Imports Syncfusion.Grouping
Imports Syncfusion.Data
Imports Syncfusion.Windows.Forms

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tutto Piccolo names are reference_colorcode: the text before the first underscore is the
    ''' reference and everything after it is the color code, so "AB12_045" gives reference AB12 and
    ''' code 045, while "A_B_C" gives A and B_C. Files ending in _1, files with no underscore and
    ''' files with a blank color code are skipped. The file is copied under the product's own ean13
    ''' and under every combination whose description starts with "Color: " followed by a name that
    ''' tpv_colores_tuttopiccolo maps to that code.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosTuttoPiccolo()

        ' Any runtime error, such as a failed query or copy, jumps to err_. That abandons the
        ' remaining files, shows the error text and number, and still arms Timer1.
        On Error GoTo err_

        Dim resul As DialogResult
        Dim ds2 As DataSet
        Dim ds As DataSet

        Dim Ruta As String
        Dim nombre As String
        Dim referencia As String
        Dim linea As String
        Dim color As String
        Dim id_producto As Integer

        With FolderBrowserDialog1
            .Reset()

            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = System.Environment.SpecialFolder.Desktop 'no es obligatorio, pero como es la primera opción, pues la ponemos
            resul = .ShowDialog()

            ' On Cancel, resul is not OK, so both the loop and the closing message are skipped,
            ' but the label and timer steps still run.
            If resul = Windows.Forms.DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                            .SelectedPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    nombre = System.IO.Path.GetFileNameWithoutExtension(foundFile)

                    ' This check runs before the underscore split, so a name like AB12_1 is
                    ' skipped even though it would parse.
                    If Microsoft.VisualBasic.Right(nombre, 2) = "_1" Then GoTo siguiente

                    ' Here id_producto briefly holds the 1-based position of the first underscore;
                    ' 0 means there is none, which the If below treats as False.
                    id_producto = InStr(nombre, "_")

                    If id_producto Then

                        referencia = Microsoft.VisualBasic.Left(nombre, id_producto - 1)
                        ' Taking Right with length minus position returns everything after the
                        ' underscore; for AB12_045 (length 8, underscore at 5) that is the last 3
                        ' characters.
                        color = Microsoft.VisualBasic.Right(nombre, Len(nombre) - id_producto)

                        If Trim(color) = "" Then GoTo siguiente

                        Ruta = color

                        lblSync.Text = "Buscando código de barras de la referencia " & referencia

                        ' Lets pending window messages run, so the label repaints and flagDETENER
                        ' can change while the loop is busy.
                        System.Windows.Forms.Application.DoEvents()

                        ' Overwrites the underscore position with the product id; -1 is treated as
                        ' no product for this reference and supplier, and the file is then left
                        ' uncopied.
                        id_producto = ID_PRODUCTO_REF(referencia, CODIGO_PROVEEDOR("Tutto Piccolo")) 'Buscamos el ID del producto correspondiente a su referencia

                        If id_producto <> -1 Then

                            ds2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_producto)

                            If ds2.Tables(0).Rows.Count > 0 Then

                                For Each row As DataRow In ds2.Tables(0).Rows

                                    ' Overwrite is True, so a photo for the same ean13 replaces
                                    ' any earlier copy; when two files resolve to the same
                                    ' barcode, the last one processed wins.
                                    Call File.Copy(foundFile,
                                                    "C:\EvvoLin\LorroRex\Imagenes\" & row!ean13 & ".jpg", True)

                                Next
                            End If

                            ' Single quotes in the code are doubled so the value stays inside the
                            ' SQL string literal.
                            ds = DATOS_TABLA("SELECT nombre FROM tpv_colores_tuttopiccolo WHERE codigo= '" & Replace(Ruta, "'", "''") & "'")

                            If ds.Tables(0).Rows.Count > 0 Then

                                For Each row As DataRow In ds.Tables(0).Rows

                                    linea = row!nombre

                                    ' The trailing % makes LIKE match every combination whose
                                    ' description begins with "Color: " plus the mapped name, so a
                                    ' longer color name that starts with it matches too.
                                    ds2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_producto & " AND descripcion LIKE 'Color: " & Replace(linea, "'", "''") & "%'")

                                    If ds2.Tables(0).Rows.Count > 0 Then

                                        For Each row2 As DataRow In ds2.Tables(0).Rows

                                            Call File.Copy(foundFile,
                                                            "C:\EvvoLin\LorroRex\Imagenes\" & row2!ean13 & ".jpg", True)

                                        Next
                                    End If

                                Next
                                ds = Nothing
                            End If
                        End If
                    End If
siguiente:
                    ' Checked once per file, after any copies, so a stop takes effect between
                    ' files and skips the closing message.
                    If flagDETENER = True Then GoTo Detener

                Next
            End If
            .Dispose()
        End With
' Reached after the last file, after a stop and after a cancelled dialog; the message appears only
' after the last file.
Detener:

        If resul = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        lblSync.Text = "Operación concluida"
        System.Windows.Forms.Application.DoEvents()

        ' Both the normal exit and the error exit arm Timer1 for 2000 ms with FlagReloj set to 2.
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
    ''' Tuc Tuc photos are named by the bare reference: only names without any underscore are used,
    ''' and the whole name is the reference. The file is copied under the product's ean13 and under
    ''' the ean13 of every one of its combinations, with no color filter. Error handling, stopping
    ''' and the ending follow the same pattern as the Tutto Piccolo routine.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosTucTuc()

        On Error GoTo err_

        Dim resul As DialogResult
        Dim ds2 As DataSet
        Dim ds As DataSet

        Dim nombre As String
        Dim referencia As String
        Dim id_producto As Integer

        With FolderBrowserDialog1
            .Reset()

            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = System.Environment.SpecialFolder.Desktop 'no es obligatorio, pero como es la primera opción, pues la ponemos
            resul = .ShowDialog()

            If resul = Windows.Forms.DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                            .SelectedPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    nombre = System.IO.Path.GetFileNameWithoutExtension(foundFile)

                    If InStr(nombre, "_") = 0 Then

                        referencia = nombre

                        lblSync.Text = "Buscando código de barras de la referencia " & referencia

                        System.Windows.Forms.Application.DoEvents()

                        id_producto = ID_PRODUCTO_REF(referencia, CODIGO_PROVEEDOR("Tuc Tuc")) 'Buscamos el ID del producto correspondiente a su referencia

                        If id_producto <> -1 Then

                            ds = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_producto)

                            If ds.Tables(0).Rows.Count > 0 Then

                                For Each row As DataRow In ds.Tables(0).Rows

                                    Call File.Copy(foundFile,
                                                    "C:\EvvoLin\LorroRex\Imagenes\" & row!ean13 & ".jpg", True)

                                Next
                            End If
                            ds = Nothing

                            ' Reuses ds for the combinations query; every row returned is a copy
                            ' target, so a product with five combinations yields five extra copies
                            ' of the same photo.
                            ds = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_producto)

                            If ds.Tables(0).Rows.Count > 0 Then

                                For Each row As DataRow In ds.Tables(0).Rows

                                    Call File.Copy(foundFile,
                                                    "C:\EvvoLin\LorroRex\Imagenes\" & row!ean13 & ".jpg", True)

                                Next
                            End If
                            ds2 = Nothing
                        End If
                    End If

                    ' Names containing an underscore fall straight through to this stop check
                    ' without any lookup.
                    If flagDETENER = True Then GoTo Detener

                Next
            End If
            .Dispose()
        End With
Detener:

        If resul = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        lblSync.Text = "Operación concluida"
        System.Windows.Forms.Application.DoEvents()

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
    ''' Tommy Hilfiger names use a fixed layout: after every _F is removed, the first 10 characters
    ''' are the reference and the last 3 are the color code. For example, AB12345678_F123 becomes
    ''' AB12345678123, giving reference AB12345678 and code 123. No file is skipped by name; a
    ''' shorter name gives overlapping or whole-name parts, because Left and Right return the entire
    ''' string when it is shorter than requested. Color names come from tpv_colores_tommyhilfiger.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosTommyHilfiger()

        On Error GoTo err_

        Dim resul As DialogResult
        Dim ds2 As DataSet
        Dim ds As DataSet

        Dim nombre As String
        Dim referencia As String
        Dim linea As String
        Dim color As String
        Dim id_producto As Integer

        With FolderBrowserDialog1
            .Reset()

            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = System.Environment.SpecialFolder.Desktop 'no es obligatorio, pero como es la primera opción, pues la ponemos
            resul = .ShowDialog()

            If resul = Windows.Forms.DialogResult.OK Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                            .SelectedPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    nombre = System.IO.Path.GetFileNameWithoutExtension(foundFile)

                    ' Removes every occurrence, not only a suffix, so an _F inside the reference
                    ' is also stripped before the fixed-width split.
                    nombre = Replace(nombre, "_F", "")

                    referencia = Microsoft.VisualBasic.Left(nombre, 10)
                    color = Microsoft.VisualBasic.Right(nombre, 3)

                    lblSync.Text = "Buscando código de barras de la referencia " & referencia

                    System.Windows.Forms.Application.DoEvents()

                    id_producto = ID_PRODUCTO_REF(referencia, CODIGO_PROVEEDOR("Tommy Hilfiger")) 'Buscamos el ID del producto correspondiente a su referencia

                    If id_producto <> -1 Then

                        ds2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & id_producto)

                        If ds2.Tables(0).Rows.Count > 0 Then

                            For Each row As DataRow In ds2.Tables(0).Rows

                                Call File.Copy(foundFile,
                                                "C:\EvvoLin\LorroRex\Imagenes\" & row!ean13 & ".jpg", True)

                            Next
                        End If

                        ds = DATOS_TABLA("SELECT nombre FROM tpv_colores_tommyhilfiger WHERE codigo= '" & Replace(color, "'", "''") & "'")

                        If ds.Tables(0).Rows.Count > 0 Then

                            For Each row As DataRow In ds.Tables(0).Rows

                                linea = row!nombre

                                ds2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & id_producto & " AND descripcion LIKE 'Color: " & Replace(linea, "'", "''") & "%'")

                                If ds2.Tables(0).Rows.Count > 0 Then

                                    For Each row2 As DataRow In ds2.Tables(0).Rows

                                        Call File.Copy(foundFile,
                                                        "C:\EvvoLin\LorroRex\Imagenes\" & row2!ean13 & ".jpg", True)

                                    Next
                                End If

                            Next
                            ds = Nothing
                        End If
                    End If

                    If flagDETENER = True Then GoTo Detener

                Next
            End If
            .Dispose()
        End With
Detener:

        If resul = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        lblSync.Text = "Operación concluida"
        System.Windows.Forms.Application.DoEvents()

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
    ''' Both a supplier and a season must be selected before dispatching; CONTROL picks which
    ''' routine runs, and values other than 5, 7 and 33 do nothing.
    ''' </summary>
    Private Sub btnAceptarProveedor_Click(sender As Object, e As EventArgs) Handles btnAceptarProveedor.Click

        If cbProveedor.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione proveedor", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If cbTemporada.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione temporada", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Select Case CONTROL

            Case 5
                Sincronizar_NombreDeFotos()

            Case 7
                Sincronizar_NombreDeFotosRef()

            Case 33
                Sincronizar_NombreDeFotosReferenciaColor()

        End Select

    End Sub

    ''' <summary>
    ''' Rewrites every price of 1 or more whose formatted text does not end in 99 to one unit below
    ''' its whole part plus .99, first in tpv_productos and then in tpv_productos_atributos, running
    ''' each UPDATE immediately through dbCommand. For example, 12.50 truncates to 12 and becomes
    ''' 11,99, 12.00 also becomes 11,99, and prices under 1 are left unchanged. There is no error
    ''' handler, so a failed update stops the pass with the earlier rows already changed.
    ''' </summary>
    Private Sub Preciosa099()

        Dim ds As DataSet
        Dim precio As Double
        Dim preciototal As Integer
        Dim precioss As String
        Dim row As Object

        ds = DATOS_TABLA("SELECT precio, nombre, id FROM tpv_productos ORDER BY nombre")
        If ds.Tables(0).Rows.Count > 0 Then
            For Each row In ds.Tables(0).Rows
                lblSync.Text = "Preparando precio de " & row!nombre

                System.Windows.Forms.Application.DoEvents()
                precioss = Format(row!precio, Formato2).ToString
                ' The 99 test looks at the last two characters of the text produced by Formato2,
                ' so the outcome depends on how that format writes the decimals.
                If Microsoft.VisualBasic.Right(precioss, 2) <> "99" AndAlso row!precio >= 1 Then
                    preciototal = Math.Truncate(row!precio)
                    ' Builds text such as "11,99" and converts it to Double, which relies on the
                    ' current culture reading the comma as the decimal separator.
                    precio = ((preciototal - 1) & ",99")

                    dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET precio=" & MySqlNumero(precio) & " WHERE id=" & row!id
                    dbCommand.ExecuteNonQuery()
                End If
            Next
        End If

        ds = DATOS_TABLA("SELECT precio, descripcion, id_combinacion FROM tpv_productos_atributos ORDER BY descripcion")
        If ds.Tables(0).Rows.Count > 0 Then
            For Each row In ds.Tables(0).Rows
                lblSync.Text = "Preparando precio de la combinación " & row!descripcion

                System.Windows.Forms.Application.DoEvents()

                precioss = Format(row!precio, Formato2).ToString
                If Microsoft.VisualBasic.Right(precioss, 2) <> "99" AndAlso row!precio >= 1 Then
                    preciototal = Math.Truncate(row!precio)
                    precio = ((preciototal - 1) & ",99")

                    ' Combination rows are matched by id_combinacion, whereas products in the
                    ' first pass are matched by id.
                    dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET precio=" & MySqlNumero(precio) & " WHERE id_combinacion=" & row!id_combinacion
                    dbCommand.ExecuteNonQuery()
                End If
            Next
        End If

        lblSync.Text = "Operación concluida"
        System.Windows.Forms.Application.DoEvents()

        ' Arms Timer1 for 2000 ms with FlagReloj = 2, as the photo routines do.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True

    End Sub

End Class
