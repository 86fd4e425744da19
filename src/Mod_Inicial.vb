''' <summary>
''' Starts the program and holds helpers shared by other modules. Sub Main reads the ini file into
''' globals, strips a bracketed label from the shop and till numbers, then checks the licence. From
''' there it either falls back to a local MySQL connection, opens the connection directly, or shows
''' Formulario_BDA. It ends by running a message loop with no main form. The On Error handler steers
''' error 62 (input past end of file) and error 91 (object variable not set) back to labels inside
''' Main. Leer_Parametros_Iniciales is called only after Main creates dbConnection and dbCommand.
''' The other helpers format text for MySQL, stripe ListViews, clear forms and map Spanish month
''' names.
''' </summary>
Module Mod_Inicial
    Private fCaratula As frmCaratula
    Sub Main()
        On Error GoTo ControlError

        ' This default stays only if the ini file ends before its fifth value: Input then raises
        ' error 62 and the handler resumes at ESTABLECER.
        PrefijoBDAPS = "ps"
        Dim ArchivoIni As String = Application.StartupPath & "\TPVDorbeNex.ini"
        Dim nFichero As Integer = FreeFile()
        FileOpen(nFichero, ArchivoIni, OpenMode.Input)
        ' The fields are read in a fixed order, so the ini file must list them in this same order.
        Input(nFichero, nTienda)
        Input(nFichero, nCaja)
        Input(nFichero, ConexionLocalActiva)
        Input(nFichero, IPServidor)
        Input(nFichero, PrefijoBDAPS)
        Input(nFichero, MarcaTienda)

ESTABLECER:
        ' Both normal reading and the error 62 path arrive here, so the file is always closed
        ' before use.
        FileClose(nFichero)

        Dim n As Integer
        ' Keeps what follows the "]" and one more character. For example, "[Tienda] 3" has "]" at
        ' 8, so Mid starts at 10 and yields "3". With no "]", n is 0 and only the first character
        ' is dropped.
        n = InStr(nTienda, "]")
        nTienda = Mid(nTienda, n + 2, Len(nTienda) - n)
        n = InStr(nCaja, "]")
        nCaja = Mid(nCaja, n + 2, Len(nCaja) - n)

OBTENER_DATOSBDA:
        ' Error 91 resumes here, so this flag is reset on every retry of the licence check.
        FlagSeguridadLocal = False

        Dim sPacks As String
        Dim DemoPermitida As Boolean
        ' sPacks is shown to the user as the licence number when the check fails.
        If Not Mod_Seguridad.Comprobar_Licencia(sPacks, DemoPermitida, False) Then
            'ERROR
            If ConexionLocalActiva = True Then
                Dim caption As String
                Dim message As String
                Dim result As DialogResult
                Dim buttons As MessageBoxButtons
                Dim icon As MessageBoxIcon

                caption = "Error de conexión"
                message = "Existen errores de conexión. ¿Desea utilizar TEMPORALMENTE la conexión local?"
                buttons = MessageBoxButtons.YesNo
                icon = MessageBoxIcon.Error
                result = MessageBox.Show(message, caption, buttons, icon)
                If result = DialogResult.No Then
                    End
                Else
                    ' Answering Yes hard-codes a connection to MySQL on the local machine. It
                    ' empties DominioTienda and jumps straight to opening the connection, so the
                    ' security form is skipped.
                    BaseDeDatos = "lorrorexdat"
                    IPBDA = "127.0.0.1"
                    PuertoBDA = "3306"
                    UsuarioBDA = "ulorrorex"
                    PasswordBDA = "PASSWORD_PLACEHOLDER"
                    DominioTienda = ""
                    IDMarca = "DRASADEX"
                    GoTo ESTABLECER_CONEXION
                End If
            Else
                MessageBox.Show("No se ha podido comprobar su licencia. Compruebe su conexión a internet o consulte con su administrador del sistema." & vbNewLine & vbNewLine & "Número de licencia: " & sPacks, "Error de licencia", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        Else
            'No se muestra el formulario seguridad. 
            ConexionLocalActiva = False
            ' A demo licence connects at once. Otherwise Formulario_BDA is shown modally, and
            ' control then skips the connection block below.
            If DemoPermitida = True Then
                GoTo ESTABLECER_CONEXION
            Else
                Dim fSeguridad As New Formulario_BDA
                fSeguridad.ShowDialog()
            End If
        End If

        GoTo ABRIR_FORMULARIO_INICIAL
ESTABLECER_CONEXION:
        ' The order matters: the command comes from the connection, and parameters are read only
        ' after both exist.
        dbConnection = defConexion()
        dbCommand = dbConnection.CreateCommand
        Leer_Parametros_Iniciales()
        Carpeta_Imagenes()

        fCaratula = New frmCaratula
        fCaratula.ShowDialog()
        GoTo SEGUIR

ABRIR_FORMULARIO_INICIAL:


SEGUIR:
        ' With no form passed, the loop keeps running until something calls Application.Exit or
        ' ExitThread; closing forms does not end it.
        Application.Run()
        Exit Sub

ControlError:
        ' Error 62 also forces ConexionLocalActiva to False, even if that value had already been
        ' read.
        If Err.Number = 62 Then
            ConexionLocalActiva = False
            Resume ESTABLECER
        ElseIf Err.Number = 91 Then
            MessageBox.Show("Conexión remota NO establecida. Acceda al menú Ficheros - Parámetros y configúrela", "Error de conexión", MessageBoxButtons.OK, MessageBoxIcon.Error)
            FlagErrorConexion = True
            Resume OBTENER_DATOSBDA
        End If

        ' Any other error is shown with its number, and Main ends without starting the message
        ' loop.
        Dim Descripcion As String
        Descripcion = Err.Description & " " & CStr(Err.Number)
        MsgBox(Descripcion)

    End Sub

    Public Sub ResetCampos(ByVal f As Form)

        ' Only the form's direct controls are visited, so text boxes inside panels or group boxes
        ' keep their text.
        For Each c As Control In f.Controls
            If TypeOf c Is TextBox Then
                c.Text = ""
            End If
            If TypeOf c Is ComboBox Then
                c.ResetText()
            End If
        Next
    End Sub

    Public Sub colorearListView(ByRef list As ListView)
        Dim i As Integer
        ' For an empty list this is -1, and the loop does not run.
        Dim vueltas As Integer = list.Items.Count - 1
        For i = 0 To vueltas
            ' True for even indexes. For example, i = 3 gives Int(1.5) * 2 = 2, which is not 3, so
            ' that row is LightSteelBlue.
            If i = Int(i / 2) * 2 Then
                list.Items(i).BackColor = Color.White
            Else
                list.Items(i).BackColor = Color.LightSteelBlue
            End If
        Next
    End Sub

    Public Function MySqlNumero(ByVal txtCantidad As String) As String
        Dim Cantidad As String

        ' Turns "1.234,56" into "1234.56". Dots must go first, or the decimal point added on the
        ' next line would be removed. Text that already uses a dot, such as "1.5", becomes "15".
        Cantidad = Replace(txtCantidad, ".", "")
        Cantidad = Replace(Cantidad, ",", ".")
        MySqlNumero = Cantidad
    End Function


    Public Function FechaMySQL(ByVal Fecha As Date) As String
        Dim Dia As String
        Dim Mes As String
        Dim Ano As String

        ' The Integer parts are converted to strings. Day 5 and month 3 are then padded to "05"
        ' and "03"; the year is not padded.
        Dia = DatePart(DateInterval.Day, Fecha)
        Mes = DatePart(DateInterval.Month, Fecha)
        Ano = DatePart(DateInterval.Year, Fecha)

        If Dia.Length = 1 Then
            Dia = "0" & Dia
        End If

        If Mes.Length = 1 Then
            Mes = "0" & Mes
        End If

        FechaMySQL = Ano & "-" & Mes & "-" & Dia

    End Function

    Public Function Numero_Mes(ByVal NomMes As String) As Integer
        ' Matching ignores case but not spaces. Any unmatched text leaves the function's default
        ' result of 0.
        Dim MesTexto As String = UCase(NomMes)
        If MesTexto = "ENERO" Then
            Numero_Mes = 1
        ElseIf MesTexto = "FEBRERO" Then
            Numero_Mes = 2
        ElseIf MesTexto = "MARZO" Then
            Numero_Mes = 3
        ElseIf MesTexto = "ABRIL" Then
            Numero_Mes = 4
        ElseIf MesTexto = "MAYO" Then
            Numero_Mes = 5
        ElseIf MesTexto = "JUNIO" Then
            Numero_Mes = 6
        ElseIf MesTexto = "JULIO" Then
            Numero_Mes = 7
        ElseIf MesTexto = "AGOSTO" Then
            Numero_Mes = 8
        ElseIf MesTexto = "SEPTIEMBRE" Then
            Numero_Mes = 9
        ElseIf MesTexto = "OCTUBRE" Then
            Numero_Mes = 10
        ElseIf MesTexto = "NOVIEMBRE" Then
            Numero_Mes = 11
        ElseIf MesTexto = "DICIEMBRE" Then
            Numero_Mes = 12
        End If
    End Function

    Public Sub Leer_Parametros_Iniciales()
        Dim SelectSql As String
        Dim TablaTPVTienda As String = "tpv_tiendas"
        ' Checks information_schema for the shop table in BaseDeDatos. Backslashes and single
        ' quotes in the database name are doubled before they are embedded.
        SelectSql = "SELECT TABLE_SCHEMA AS BD, TABLE_NAME AS NOMBRE_TABLA, CREATE_TIME AS FECHA_CREACION, ENGINE FROM(information_schema.tables) " _
        & "WHERE TABLE_SCHEMA='" & Replace(Replace(BaseDeDatos, "\", "\\"), "'", "''") & "' AND TABLE_NAME='" & TablaTPVTienda & "'"

        Dim dt_datos As DataSet = DATOS_TABLA(SelectSql)

        Dim FormularioSincronizar As Sincronizar
        ' When the table is missing, No ends the program. Yes creates the tables through
        ' Sincronizar, run modally with CONTROL = 2.
        If dt_datos.Tables(0).Rows.Count = 0 Then
            If MessageBox.Show("No existen las tablas necesarias para funcionar en la base de datos." & vbNewLine & _
                                    "¿Desea crearlas?", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                End
            End If
            ' FormularioSincronizar is a local that starts as Nothing, so a new form is always
            ' created here.
            If FormularioSincronizar Is Nothing Then
                FormularioSincronizar = New Sincronizar
            End If
            FormularioSincronizar.CONTROL = 2
            FormularioSincronizar.Label1.Text = "Preparando la base de datos"
            FormularioSincronizar.Top = 0
            FormularioSincronizar.ShowDialog()
        End If
        dt_datos = Nothing

        Dim Param As clsParametros
        ' Errors here do not leave this method: they are shown, and globals assigned before a
        ' failure keep their new values.
        Try

            REGISTRAR_TIENDA(nTienda)
            Param = New clsParametros
            ' Slot 0 of both rate arrays is fixed at 0, and slots 1 to 5 come from the parameters.
            TxcIVA(0) = 0
            TxcIVA(1) = Param.TipoIva1
            TxcIVA(2) = Param.TipoIva2
            TxcIVA(3) = Param.TipoIva3
            TxcIVA(4) = Param.TipoIva4
            TxcIVA(5) = Param.TipoIva5
            TxcRe(0) = 0
            TxcRe(1) = Param.TipoRE1
            TxcRe(2) = Param.TipoRE2
            TxcRe(3) = Param.TipoRE3
            TxcRe(4) = Param.TipoRE4
            TxcRe(5) = Param.TipoRE5
            EurosPuntos = Param.EurosPuntos
            FotoPrestashop = Param.NombreFotoPrestashop
            ' Sin licencia (conexión local) no hay dominio de la tienda web: se toma el de los parámetros.
            If Trim(DominioTienda) = "" Then DominioTienda = Trim(Param.Dominio)
            If Param.SoloAlquiler = 1 Then
                flagOcultarAlquiler = True
            Else
                flagOcultarAlquiler = False
            End If
            If Param.ReferenciaEnVentas = 1 Then
                RefEnVentas = 1
            Else
                RefEnVentas = 0
            End If
            If Param.DobleTicket = 1 Then
                TicketDoble = 1
            Else
                TicketDoble = 0
            End If
            TemporadaActual = Param.Temporada
            IdiomaTicket = Param.Idioma
            ImpresoraActiva = Param.Impresora
            nCopiasVale = Param.CopiasVale
            nCopiasConTarjeta = Param.CopiasConTarjeta
            MarcasEnVentas = Param.Marcas

            ' Any nonzero value of RedondeoDTO gives True.
            RedondearDTO = CBool(Param.RedondeoDTO)

        Catch ex As Exception
            MessageBox.Show("Error de lectura parámetros de gestión " & ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Param = Nothing
        End Try
    End Sub

End Module
