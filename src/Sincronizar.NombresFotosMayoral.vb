' Renames supplier product photos to the EAN barcodes the point-of-sale database holds for them,
' copying each .jpg from a folder the user picks into C:\EvvoLin\LorroRex\Imagenes. The four photo
' routines share one shape. Each asks for the folder through FolderBrowserDialog1, walks its
' top-level .jpg files and turns each file name into a product lookup through DATOS_TABLA,
' ID_PRODUCTO_REF and CODIGO_PROVEEDOR. It then copies the photo under one or more EAN-based
' names, overwriting any existing file. They differ in how the file name is parsed and which
' suffixes map to which target names. Each checks flagDETENER after every file and, on every exit,
' sets FlagReloj to 2 and starts Timer1 for two seconds, while the store-acceptance click handler
' between them dispatches on CONTROL to other synchronisation routines.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data
Imports System.Drawing.Color
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports System.Threading

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Treats the whole file name as the supplier reference, matched together with the supplier
    ''' chosen in cbProveedor and the season in cbTemporada. For example, with 12345.jpg and a
    ''' matching product whose ean13 is E, the photo lands as E.jpg, and also under the ean13 of
    ''' every attribute row of that product.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosRef()

        ' Any runtime error, whether from the dialog, a query, a null database value or a failed
        ' copy, jumps to HayError and abandons the remaining files; copies already made stay in
        ' place.
        On Error GoTo HayError


        ' obtenemos todos los archivos jpg de la carpeta que elija
        Dim MiDialogo As DialogResult
        ' Reset restores the dialog's defaults, so each run starts from the desktop root with no
        ' folder preselected from an earlier run.
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            MiDialogo = .ShowDialog

            If MiDialogo = DialogResult.OK Then

                ' Only the chosen folder itself is scanned, not its subfolders; a folder with no
                ' .jpg files runs zero iterations and still shows the completion message.
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim myFileName As String = Path.GetFileNameWithoutExtension(foundFile)

                    lblSync.Text = "Buscando código de barras de " & myFileName
                    Application.DoEvents()

                    ' buscamos de que producto trata esta foto
                    Dim DS_Referencia As DataSet
                    ' The file name and the season are embedded as quoted literals with single
                    ' quotes doubled and backslashes doubled, while the supplier code returned by
                    ' CODIGO_PROVEEDOR is inserted unquoted.
                    DS_Referencia = DATOS_TABLA("SELECT id, ean13 FROM tpv_productos WHERE referencia= '" & Replace(Replace(myFileName, "\", "\\"), "'", "''") & "'" & " AND proveedor=" & CODIGO_PROVEEDOR(cbProveedor.Text) & " AND temporada= '" & Replace(Replace(cbTemporada.Text, "\", "\\"), "'", "''") & "'")
                    If DS_Referencia.Tables(0).Rows.Count > 0 Then
                        ' trata sobre un producto
                        Dim FILA_REFERENCIA As DataRow
                        Dim ID_REFERENCIA As Integer
                        Dim EAN_REFERENCIA As String

                        ' When the same reference, supplier and season match several products only
                        ' the first row is used; a file with no match is passed over silently.
                        FILA_REFERENCIA = DS_Referencia.Tables(0).Rows(0)

                        ID_REFERENCIA = FILA_REFERENCIA.Item("id")
                        EAN_REFERENCIA = FILA_REFERENCIA.Item("ean13")

                        ' Reading ean13 into a String fails when the column is null, which sends
                        ' control to HayError. The photo is copied rather than moved, so the
                        ' source folder is left untouched.
                        DS_Referencia = Nothing

                        ' renombramos la foto según su EAN
                        System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & ".jpg", True)

                        ' por si el producto tuviera atributos
                        DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & ID_REFERENCIA)
                        ' Each attribute row of the product receives its own copy of the same
                        ' photo under that row's ean13; with no attribute rows only the
                        ' product-level copy exists.
                        If DS_Referencia.Tables(0).Rows.Count > 0 Then
                            For Each filaEAN As DataRow In DS_Referencia.Tables(0).Rows
                                System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & filaEAN.Item("ean13") & ".jpg", True)
                            Next
                        End If

                    End If

                    ' The stop flag is read once per file, after its copies, so a requested stop
                    ' waits for the current file to finish.
                    If flagDETENER Then GoTo Fin

                Next

            End If

            .Dispose()

        End With

' Fin is reached on completion, on cancelling the dialog and on a stop alike; the message appears
' only on completion, and the closing timer always follows.
Fin:

        If MiDialogo = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        ' The same three steps are repeated under HayError, so the timer fires whether the run
        ' finished, was cancelled, was stopped or failed.
        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True

        Exit Sub

HayError:

        ' Only the error text and number are shown; lblSync keeps its last progress text on this
        ' path, unlike the normal exit.
        MsgBox(Err.Description & " " & Err.Number)

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub


    '************************************************
    '*          ACEPTAR TIENDA                      *
    '************************************************
    Private Sub btnAceptarTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptarTienda.Click

        ' Without a selected store nothing else happens and the panel stays visible so a store can
        ' still be chosen.
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            TiendaSeleccionada = cbTiendas.Text
            PanelTiendas.Visible = False   'ocultamos la entrada del código
        End If


        ' CONTROL decides what follows the store choice: 1 runs Sincronizar_Todo, 4 runs
        ' Sincronizar_Actualizaciones, and any other value only leaves the panel hidden.
        Select Case CONTROL
            Case 1
                Sincronizar_Todo()
            Case 4
                Sincronizar_Actualizaciones()
        End Select


    End Sub

    ''' <summary>
    ''' Parses Mayoral file names of the form prefix-reference-colour-order and finds the product by
    ''' reference. It copies the photo under the product EAN with a name chosen by the order suffix.
    ''' It also copies the order 4 photo under the EAN of each attribute row whose description
    ''' starts with a colour name from tpv_mayoral_colores.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosMayoral()

        On Error GoTo HayError


        ' obtenemos todos los archivos jpg de la carpeta que elija
        Dim MiDialogo As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            MiDialogo = .ShowDialog

            If MiDialogo = DialogResult.OK Then

                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim myFileName As String = Path.GetFileNameWithoutExtension(foundFile)
                    Dim OriginalF As String = myFileName
                    Dim pos As Integer
                    Dim ref As String
                    Dim IDcolor As Integer

                    ' Example: X-00123-45-4 drops X- to leave 00123-45-4, takes ref 00123, leaves
                    ' 45-4 and takes colour 45, while the order 4 is read later from the last two
                    ' characters; any name with fewer than three hyphens is skipped.
                    pos = InStr(myFileName, "-")        'primero la referencia
                    If pos <> 0 Then
                        myFileName = Microsoft.VisualBasic.Right(myFileName, Len(myFileName) - pos)
                        pos = InStr(myFileName, "-")        'luego el color
                        If pos <> 0 Then
                            ref = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                            ' CInt drops leading zeros before the value goes back into the String,
                            ' so 00123 becomes 123; a non-numeric reference raises an error that
                            ' ends the whole run rather than skipping this file.
                            ref = CInt(ref)
                            myFileName = Microsoft.VisualBasic.Right(myFileName, Len(myFileName) - pos)
                            pos = InStr(myFileName, "-")        'luego el orden de la foto
                            If pos <> 0 Then
                                Dim st As String
                                st = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                                ' A non-numeric colour segment skips only this file, unlike the
                                ' reference conversion above.
                                If IsNumeric(st) Then
                                    IDcolor = CInt(st)
                                Else    'no hay color
                                    GoTo SkipIt
                                End If
                            Else    'no hay color
                                GoTo SkipIt
                            End If
                        Else    'no hay color
                            GoTo SkipIt
                        End If
                    Else    'no hay color
                        GoTo SkipIt
                    End If

                    lblSync.Text = "Buscando código de barras de la referencia " & ref
                    Application.DoEvents()


                    ' buscamos el ID de la referencia
                    Dim idProducto As Integer
                    ' The supplier is fixed to Mayoral rather than taken from cbProveedor; a
                    ' result of -1 means no product, and the file is then passed over.
                    idProducto = ID_PRODUCTO_REF(ref, CODIGO_PROVEEDOR("Mayoral"))


                    ' buscamos de que producto trata esta foto, para coger la referencia y el EAN
                    Dim DS_Referencia As DataSet
                    If idProducto <> -1 Then
                        ' trata sobre un producto
                        DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & idProducto)
                        If DS_Referencia.Tables(0).Rows.Count > 0 Then
                            ' trata sobre un producto
                            Dim FILA_REFERENCIA As DataRow
                            Dim EAN_REFERENCIA As String


                            ' The lookup is by id, so normally one row comes back; any row
                            ' returned gets the same suffix mapping.
                            For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows

                                EAN_REFERENCIA = FILA_REFERENCIA.Item("ean13")


                                ' renombramos la foto según su EAN
                                Dim Letra As String
                                ' Orders 1 to 3 become the catalogue names _4, _5 and _6, order 4
                                ' the plain EAN name, and orders 5 to 7 the names _1 to _3. Letra
                                ' is the last two characters of the original name, so an order of
                                ' 10 reads as "10" and copies nothing, as does any other suffix.
                                Letra = Microsoft.VisualBasic.Right(OriginalF, 2)
                                If Letra = "-1" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_4.jpg", True)  'foto del catálogo
                                ElseIf Letra = "-2" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_5.jpg", True)  'foto del catálogo
                                ElseIf Letra = "-3" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_6.jpg", True)  'foto del catálogo
                                ElseIf Letra = "-4" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & ".jpg", True)  'foto frontal normal
                                ElseIf Letra = "-5" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_1.jpg", True)  'foto lateral normal
                                ElseIf Letra = "-6" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_2.jpg", True)  'foto detrás normal
                                ElseIf Letra = "-7" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_3.jpg", True)  'foto interior normal
                                End If

                            Next

                        End If

                        ' The colour stage runs for every matched product, even when the product
                        ' row above gave no EAN, and depends only on IDcolor and idProducto.
                        Dim DS_Colores As DataSet

                        ' buscamos el nombre del color
                        DS_Colores = DATOS_TABLA("SELECT nombre FROM tpv_mayoral_colores WHERE codigo= " & IDcolor)
                        ' One colour code may have several names; each is tried as the start of
                        ' the attribute description after "Color: ".
                        If DS_Colores.Tables(0).Rows.Count > 0 Then
                            Dim FILA_COLOR As DataRow
                            Dim nombreColor As String
                            For Each FILA_COLOR In DS_Colores.Tables(0).Rows
                                nombreColor = FILA_COLOR.Item("nombre")

                                ' buscamos el ean por la descripción del color
                                DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & idProducto & " AND descripcion LIKE 'Color: " & Replace(Replace(nombreColor, "\", "\\"), "'", "''") & "%'")
                                If DS_Referencia.Tables(0).Rows.Count > 0 Then
                                    ' trata sobre un producto
                                    Dim FILA_REFERENCIA As DataRow

                                    For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows
                                        Dim Letra As String

                                        Letra = Microsoft.VisualBasic.Right(OriginalF, 2)

                                        ' Only the order 4 photo, the plain front view, is copied
                                        ' to colour variants, replacing any earlier file with that
                                        ' variant's EAN name.
                                        If Letra = "-4" Then
                                            ' renombramos la foto frontal según su EAN
                                            System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & FILA_REFERENCIA.Item("ean13") & ".jpg", True)
                                        End If
                                    Next
                                End If

                            Next
                            DS_Colores = Nothing
                        End If

                    End If

' Skipped files still reach the stop check, so a stop is honoured even on names that cannot be
' parsed.
SkipIt:
                    If flagDETENER Then GoTo Fin

                Next

            End If

            .Dispose()

        End With

Fin:

        If MiDialogo = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True

        Exit Sub

HayError:

        MsgBox(Err.Description & " " & Err.Number)

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Parses Chicco file names split by underscores, taking the reference from before the first
    ''' underscore and the colour code from between the first and second. The product, and every
    ''' attribute whose description starts with "Color: " followed by that code, receive the photo
    ''' under their plain EAN names.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosChicco()

        On Error GoTo HayError


        ' obtenemos todos los archivos jpg de la carpeta que elija
        Dim MiDialogo As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            MiDialogo = .ShowDialog

            If MiDialogo = DialogResult.OK Then

                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim myFileName As String = Path.GetFileNameWithoutExtension(foundFile)
                    Dim pos As Integer
                    Dim ref As String
                    Dim IDcolor As String

                    ' Example: 12345_02_A gives ref 12345 and colour 02, and the text after the
                    ' second underscore is ignored; a name with fewer than two underscores is
                    ' skipped. Unlike the hyphen parsers, the reference keeps its leading zeros
                    ' because it never passes through CInt.
                    pos = InStr(myFileName, "_")        'primero la referencia
                    If pos <> 0 Then
                        ref = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                        myFileName = Microsoft.VisualBasic.Right(myFileName, Len(myFileName) - pos)
                        pos = InStr(myFileName, "_")        'luego el color
                        If pos <> 0 Then
                            IDcolor = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                        Else    'no hay color
                            GoTo SkipIt
                        End If
                    Else    'no hay color
                        GoTo SkipIt
                    End If

                    lblSync.Text = "Buscando código de barras de la referencia " & ref
                    Application.DoEvents()

                    ' buscamos el ID de la referencia
                    Dim idProducto As Integer
                    ' The supplier is fixed to Chicco; a result of -1 means no product and the
                    ' file is passed over.
                    idProducto = ID_PRODUCTO_REF(ref, CODIGO_PROVEEDOR("Chicco"))


                    ' buscamos de que producto trata esta foto, para coger la referencia y el EAN
                    Dim DS_Referencia As DataSet
                    If idProducto <> -1 Then
                        ' trata sobre un producto
                        DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & idProducto)
                        If DS_Referencia.Tables(0).Rows.Count > 0 Then
                            ' trata sobre un producto
                            Dim FILA_REFERENCIA As DataRow
                            Dim EAN_REFERENCIA As String

                            ' Every photo of a reference is copied to the same EAN.jpg regardless
                            ' of any order in its name, so with several photos per product the one
                            ' copied last is the one that remains.
                            For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows

                                EAN_REFERENCIA = FILA_REFERENCIA.Item("ean13")


                                ' renombramos la foto según su EAN
                                System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & ".jpg", True)

                            Next

                        End If

                        ' buscamos el ean por la descripción del color
                        DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & idProducto & " AND descripcion LIKE 'Color: " & Replace(Replace(IDcolor, "\", "\\"), "'", "''") & "%'")
                        ' The colour code is matched as a text prefix with no lookup table, so
                        ' colour 02 also matches a description such as "Color: 021".
                        If DS_Referencia.Tables(0).Rows.Count > 0 Then
                            ' trata sobre un producto
                            Dim FILA_REFERENCIA As DataRow

                            For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows

                                ' renombramos la foto según su EAN
                                System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & FILA_REFERENCIA.Item("ean13") & ".jpg", True)

                            Next
                        End If

                    End If

SkipIt:
                    If flagDETENER Then GoTo Fin

                Next

            End If

            .Dispose()

        End With

Fin:

        If MiDialogo = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True

        Exit Sub

HayError:

        MsgBox(Err.Description & " " & Err.Number)

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Abel&amp;Lula names follow the same prefix-reference-colour-order pattern as Mayoral and
    ''' reuse tpv_mayoral_colores for colour names. The order mapping differs, and order 2 is the
    ''' front photo given to colour variants.
    ''' </summary>
    Private Sub Sincronizar_NombreDeFotosAbelyLula()

        On Error GoTo HayError

        ' obtenemos todos los archivos jpg de la carpeta que elija
        Dim MiDialogo As DialogResult
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta con las fotos"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            MiDialogo = .ShowDialog

            If MiDialogo = DialogResult.OK Then

                For Each foundFile As String In My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                    Dim myFileName As String = Path.GetFileNameWithoutExtension(foundFile)
                    Dim OriginalF As String = myFileName
                    Dim pos As Integer
                    Dim ref As String
                    Dim IDcolor As Integer

                    ' Same parse as the Mayoral routine: X-00123-45-2 yields ref 123, colour 45
                    ' and order 2, and a non-numeric reference ends the whole run through
                    ' HayError.
                    pos = InStr(myFileName, "-")        'primero la referencia
                    If pos <> 0 Then
                        myFileName = Microsoft.VisualBasic.Right(myFileName, Len(myFileName) - pos)
                        pos = InStr(myFileName, "-")        'luego el color
                        If pos <> 0 Then
                            ref = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                            ref = CInt(ref)
                            myFileName = Microsoft.VisualBasic.Right(myFileName, Len(myFileName) - pos)
                            pos = InStr(myFileName, "-")        'luego el orden de la foto
                            If pos <> 0 Then
                                Dim st As String
                                st = Microsoft.VisualBasic.Left(myFileName, pos - 1)
                                If IsNumeric(st) Then
                                    IDcolor = CInt(st)
                                Else    'no hay color
                                    GoTo SkipIt
                                End If
                            Else    'no hay color
                                GoTo SkipIt
                            End If
                        Else    'no hay color
                            GoTo SkipIt
                        End If
                    Else    'no hay color
                        GoTo SkipIt
                    End If

                    lblSync.Text = "Buscando código de barras de la referencia " & ref
                    Application.DoEvents()


                    ' buscamos el ID de la referencia
                    Dim idProducto As Integer
                    ' The supplier is looked up by the fixed name ABEL&LULA rather than from
                    ' cbProveedor.
                    idProducto = ID_PRODUCTO_REF(ref, CODIGO_PROVEEDOR("ABEL&LULA"))


                    ' buscamos de que producto trata esta foto, para coger la referencia y el EAN
                    Dim DS_Referencia As DataSet
                    If idProducto <> -1 Then
                        ' trata sobre un producto
                        DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE id= " & idProducto)
                        If DS_Referencia.Tables(0).Rows.Count > 0 Then
                            ' trata sobre un producto
                            Dim FILA_REFERENCIA As DataRow
                            Dim EAN_REFERENCIA As String


                            For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows

                                EAN_REFERENCIA = FILA_REFERENCIA.Item("ean13")


                                ' renombramos la foto según su EAN
                                Dim Letra As String
                                ' Order 1 becomes _1, order 2 the plain EAN name, order 3 becomes
                                ' _2 and order 4 becomes _3; any other final two characters copy
                                ' nothing.
                                Letra = Microsoft.VisualBasic.Right(OriginalF, 2)
                                If Letra = "-1" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_1.jpg", True)  'foto frontal normal
                                ElseIf Letra = "-2" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & ".jpg", True)  'foto frontal normal
                                ElseIf Letra = "-3" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_2.jpg", True)  'foto detrás normal
                                ElseIf Letra = "-4" Then
                                    System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & EAN_REFERENCIA & "_3.jpg", True)  'foto detrás normal
                                End If

                            Next

                        End If

                        ' Colour names come from the same tpv_mayoral_colores table the Mayoral
                        ' routine uses, keyed by the numeric colour segment of the file name.
                        Dim DS_Colores As DataSet

                        ' buscamos el nombre del color
                        DS_Colores = DATOS_TABLA("SELECT nombre FROM tpv_mayoral_colores WHERE codigo= " & IDcolor)
                        If DS_Colores.Tables(0).Rows.Count > 0 Then
                            Dim FILA_COLOR As DataRow
                            Dim nombreColor As String
                            For Each FILA_COLOR In DS_Colores.Tables(0).Rows
                                nombreColor = FILA_COLOR.Item("nombre")

                                ' buscamos el ean por la descripción del color
                                DS_Referencia = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & idProducto & " AND descripcion LIKE 'Color: " & Replace(Replace(nombreColor, "\", "\\"), "'", "''") & "%'")
                                If DS_Referencia.Tables(0).Rows.Count > 0 Then
                                    ' trata sobre un producto
                                    Dim FILA_REFERENCIA As DataRow

                                    For Each FILA_REFERENCIA In DS_Referencia.Tables(0).Rows
                                        Dim Letra As String

                                        Letra = Microsoft.VisualBasic.Right(OriginalF, 2)

                                        ' Only the order 2 photo, the one given the plain name
                                        ' above, is copied to each matching colour variant.
                                        If Letra = "-2" Then
                                            ' renombramos la foto frontal según su EAN
                                            System.IO.File.Copy(foundFile, "C:\EvvoLin\LorroRex\Imagenes\" & FILA_REFERENCIA.Item("ean13") & ".jpg", True)
                                        End If
                                    Next
                                End If

                            Next
                            DS_Colores = Nothing
                        End If

                    End If

SkipIt:
                    If flagDETENER Then GoTo Fin

                Next

            End If

            .Dispose()

        End With

Fin:

        If MiDialogo = DialogResult.OK AndAlso Not flagDETENER Then
            MessageBox.Show("Todos las fotos han sido renombradas y ubicadas en C:\EvvoLin\LorroRex\Imagenes", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lblSync.Text = "Operación concluida"
        Application.DoEvents()

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True

        Exit Sub

HayError:

        MsgBox(Err.Description & " " & Err.Number)

        FlagReloj = 2       'para que salga al sonar el reloj el systray
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub

End Class
