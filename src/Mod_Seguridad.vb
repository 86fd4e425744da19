' Decides at startup whether this install may run, based on the serial number of the drive that
' holds the executable. Comprobar_Licencia can use a local expiry counter kept in the current
' user's registry. Otherwise it logs the start on a central MySQL control database and copies the
' store's database settings, notices and available version from the license row into the shared
' fields of Mod_Variables. Comprobar_Seguridad is a separate check against the tpv_gestion table,
' read through DATOS_TABLA and written through the shared dbCommand, so that command must already
' be connected before it is called.
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports Scripting
Imports System.Security.Cryptography
Imports System.Text
Module Mod_Seguridad
    ''' <summary>
    ''' Optional client filter for the license lookup: when empty, the row is found by license
    ''' number alone; otherwise the cliente column must match as well.
    ''' </summary>
    Friend ValorDevuelto As String

    ''' <summary>
    ''' Downloads the response of a fixed web page and returns it decoded as ASCII text.
    ''' </summary>
    Private Function GetMyIP() As String
        Using WC = New System.Net.WebClient()
            Return System.Text.Encoding.ASCII.GetString(WC.DownloadData("http://tpv-licencias.example/licencias/index.php")).ToString

        End Using
    End Function

    ''' <summary>
    ''' Returns True when the license may run. nSerie receives the license number, and HayBDA tells
    ''' the caller whether a store database is configured. Actualizar only matters on the local
    ''' path, where it prompts for a new period instead of checking expiry. Any runtime error jumps
    ''' to error1, which shows the error, closes the connection if one was created and returns
    ''' False.
    ''' </summary>
    Public Function Comprobar_Licencia(ByRef nSerie As String, ByRef HayBDA As Boolean, ByVal Actualizar As Boolean) As Boolean
#Disable Warning BC42302 ' Comentario XML que no va seguido.
        'Actualizar por estado de licencia

        On Error GoTo error1
#Enable Warning BC42302 ' Comentario XML que no va seguido.
        Dim miDataAdapter As OdbcDataAdapter
        Dim dbCommand As OdbcCommand
        Dim dbConnection As OdbcConnection
        Dim datos As DataSet = New DataSet
        Dim datosAviso As DataSet = New DataSet
        Dim datosAvisoGeneral As DataSet = New DataSet
        Dim fsoD As Scripting.FileSystemObject
        Dim driveD As Drive

        fsoD = New Scripting.FileSystemObject
        ' The first three characters of the executable path are the drive root, for example C:\,
        ' so the license follows the disk the program runs from.
        driveD = fsoD.GetDrive(Application.ExecutablePath.Substring(0, 3))

        If driveD.IsReady = True Then

            Dim nSerieDisco = driveD.SerialNumber

            Dim nSerie_ As String = nSerieDisco.ToString


            ' One serial in one store gets a suffix, which gives it a license number distinct from
            ' the plain serial.
            If nSerie_ = "2054709009" And Mod_Variables.nTienda = "SITGES" Then
                nSerie_ = "2054709009_"
            End If

            nSerie = nSerie_
            Mod_Variables.NumLicencia = nSerie_

            ' Local mode never contacts the control server: expiry lives in the registry and the
            ' database settings are fixed to a local server.
            If FlagSeguridadLocal = True Then

                Dim FechaHoy As Date = Now().Date
                Dim claveDate = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Policies\SystemTP", "id", Nothing)

                ' On first run, store an expiry 30 days ahead, counted in days since the base
                ' date, and continue without checking.
                If claveDate = Nothing Then

                    Dim registryKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Policies")
                    Dim claveactualDate As RegistryKey = registryKey.CreateSubKey("SystemTP")

                    Dim DiasDesde1900 As Long = DateDiff(DateInterval.Day, Date.Parse("01/01/1900"), FechaHoy) + 30
                    claveactualDate.SetValue("id", DiasDesde1900.ToString)
                    claveactualDate.Close()

                Else

                    ' Re-registration writes today plus the entered number of days (default 180)
                    ' and returns False, so the caller does not continue on this run.
                    If Actualizar = True Then

                        Dim n As Integer = InputBox("Introduzca valor: ", "Valor para registrar", 180)


                        If Not IsNumeric(n) Then
                            Return False
                        Else
                            Dim DiasDesde1900 As Long = DateDiff(DateInterval.Day, Date.Parse("01/01/1900"), FechaHoy) + n
                            Registry.SetValue("HKEY_CURRENT_USER\Policies\SystemTP", "id", DiasDesde1900)



                            Return False

                        End If

                    Else
                        Dim DiasDesde1900 As Long = DateDiff(DateInterval.Day, Date.Parse("01/01/1900"), FechaHoy)

                        Dim DiasDBase As Long = Long.Parse(claveDate)

                        ' Days left. For example, a stored 45010 with today at 45000 gives 10,
                        ' which triggers the warning below; a stored 44990 gives -10 and ends the
                        ' process.
                        Dim diasCaduca As Long = DiasDBase - DiasDesde1900

                        If diasCaduca < 0 Then
                            ' End terminates the whole application right after the message, not
                            ' just this function.
                            MessageBox.Show("Licencia expirada. Contacto con su proveedor de software", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            End
                        End If

                        If diasCaduca < 30 Then
                            MessageBox.Show("Quedan " & diasCaduca & " días para que caduque su licencia. Contacte con su proveedor de software", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        End If

                    End If

                End If

                dbConnection = New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=127.0.0.1;Port=3306;Database=lorrorexdat;User=ulorrorex;Password=PASSWORD_PLACEHOLDER;Option=3;")
                HayBDA = True

                'BasesDatos del CONTROL
                BaseDeDatos = "lorrorexdat"
                IPBDA = "127.0.0.1"
                PuertoBDA = "3306"
                UsuarioBDA = "ulorrorex"
                PasswordBDA = "PASSWORD_PLACEHOLDER"

                DominioTienda = ""
                IDMarca = "DRASADEX"
                Return True

            End If

            ' Remote mode: the control database host comes from IPServidor, which must be set
            ' before this call.
            dbConnection = New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=" & IPServidor & ";Port=3306;Database=alritor_control;User=alritor_ucontro;Password=CONTROL_PASSWORD_PLACEHOLDER;Option=3;")
            dbConnection.Open()

            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            ' Each start is logged with date, time, computer name and license number before the
            ' license row is read.
            dbCommand.CommandText = "INSERT INTO lorrorex SET fecha=?,hora=?,ip='0',equipo=?,num_licencia=?"
            dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(Format(Now(), "dd/MM/yyyy")))
            dbCommand.Parameters.AddWithValue("hora", Format(Now(), "HH:mm:ss").ToString)
            dbCommand.Parameters.AddWithValue("equipo", My.Computer.Name)
            dbCommand.Parameters.AddWithValue("num_licencia", nSerie_)
            dbCommand.ExecuteNonQuery()

            Conexiones.Cargar(nSerie_)

            If ValorDevuelto = "" Then
                miDataAdapter = New OdbcDataAdapter("SELECT activa, IP, puerto, bda, usuario, password, dominio, id, cliente FROM lorrorex_licencias WHERE num_licencia= ?", dbConnection)
                miDataAdapter.SelectCommand.Parameters.AddWithValue("num_licencia", nSerie_)
            Else
                miDataAdapter = New OdbcDataAdapter("SELECT activa, IP, puerto, bda, usuario, password, dominio, id, cliente FROM lorrorex_licencias WHERE num_licencia= ? AND cliente= ?", dbConnection)
                miDataAdapter.SelectCommand.Parameters.AddWithValue("num_licencia", nSerie_)
                miDataAdapter.SelectCommand.Parameters.AddWithValue("cliente", ValorDevuelto)
            End If

            miDataAdapter.Fill(datos)
            If datos.Tables(0).Rows.Count > 0 Then
                Dim mDataRowDatos As DataRow = datos.Tables(0).Rows(0)
                ' Only an active license goes further; any other value skips to the close below,
                ' and the function returns its default False.
                If mDataRowDatos("activa") = 1 Then
                    ' An active license with no IP runs without a store database, and HayBDA False
                    ' tells the caller so.
                    If Trim(mDataRowDatos("IP")) = "" Then
                        HayBDA = False
                    Else
                        HayBDA = True

                        'Cabecera de la tienda
                        CabeceraTienda = mDataRowDatos("cliente")

                        'BasesDatos de la TIENDA
                        BaseDeDatos = mDataRowDatos("bda")
                        IPBDA = mDataRowDatos("IP")
                        PuertoBDA = mDataRowDatos("puerto")
                        UsuarioBDA = mDataRowDatos("usuario")
                        PasswordBDA = mDataRowDatos("password")
                        DominioTienda = mDataRowDatos("dominio")
                        IDMarca = mDataRowDatos("id")

                    End If

                    ' Only the first notice row for this license is used.
                    miDataAdapter = New OdbcDataAdapter("SELECT texto FROM avisos WHERE num_licencia= ?", dbConnection)
                    miDataAdapter.SelectCommand.Parameters.AddWithValue("num_licencia", nSerie_)
                    miDataAdapter.Fill(datosAviso)
                    If datosAviso.Tables(0).Rows.Count > 0 Then
                        mDataRowDatos = datosAviso.Tables(0).Rows(0)
                        TextoAviso = mDataRowDatos("texto")
                    End If

                    ' Rows with license 'x' are general notices; their text is appended after the
                    ' license's own text, and they supply the available version.
                    miDataAdapter = New OdbcDataAdapter("SELECT texto, version FROM avisos WHERE num_licencia= 'x'", dbConnection)
                    miDataAdapter.Fill(datosAvisoGeneral)
                    If datosAvisoGeneral.Tables(0).Rows.Count > 0 Then
                        mDataRowDatos = datosAvisoGeneral.Tables(0).Rows(0)
                        TextoAviso = TextoAviso & " " & mDataRowDatos("texto")
                        VersionDisponible = mDataRowDatos("version")

                    End If

                    Return True
                End If
            Else
                ' No row for this license (and client, when filtered) means the install is not
                ' licensed.
                Return False
            End If
        Else
            ' A drive that is not ready gives no serial, so the license cannot be checked.
            Return False
        End If
        datos = Nothing
        dbConnection.Close()
        Exit Function
error1:
        MsgBox(Err.Description & " " & Err.Number)
        datos = Nothing
        If dbConnection IsNot Nothing Then dbConnection.Close()
        Return False
    End Function


    ''' <summary>
    ''' Checks a trial and registration counter stored in tpv_gestion and tied to the drive serial.
    ''' On an empty table it writes the first record with 30 trial days. Otherwise it validates
    ''' dato1 against the serial, treats dato3 equal to litNoLic as expired, and derives the days
    ''' left from dato3. Each refusal shows a message, and any exception also returns False.
    ''' </summary>
    Function Comprobar_Seguridad() As Boolean
        Dim datos As DataSet = New DataSet
        Dim dato1, dato2, dato3 As Double
        Try

            Dim fsoD As Scripting.FileSystemObject
            Dim driveD As Drive

            fsoD = New Scripting.FileSystemObject
            driveD = fsoD.GetDrive(Application.ExecutablePath.Substring(0, 3))

            Dim nSerie As Double
            If driveD.IsReady = True Then
                Dim nSerieDisco = driveD.SerialNumber
                nSerie = nSerieDisco.ToString
            Else
                MessageBox.Show("Error. No se puede acceder a la aplicación." & vbCrLf & "Comprobación de licencia incorrecta", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' SerialNumber can be negative, so taking the absolute value keeps the derived numbers
            ' consistent.
            nSerie = Math.Abs(nSerie)


            ' The three reference values are fixed offsets from the serial: dato1 must equal
            ' calculoLicencia, and dato3 equals litNoLic once the license has been marked expired.
            Dim calculoLicencia As Double = nSerie + 1589647852.0
            Dim calculoDato3 As Double = nSerie + 542659741.0
            Dim litNoLic As Double = nSerie - 158964
            datos = DATOS_TABLA("SELECT * FROM tpv_gestion")


            Dim fila
            Dim CalculoDias As Double

            If datos.Tables(0).Rows.Count > 0 Then

                ' When there are several rows, the loop keeps the last row's values.
                For Each fila In datos.Tables(0).Rows
                    dato1 = fila("dato1")
                    dato2 = fila("dato2")
                    dato3 = fila("dato3")
                Next

                GoTo salida


            Else

                ' dato3 encodes the expiry day as serial plus a fixed offset plus days since 2000
                ' plus 30. For example, serial 1000 on day 8000 stores 1000 + 8521345 + 8030.
                CalculoDias = nSerie + 8521345 + (Dias_Transcurridos() + 30)

                ' Uses the shared dbCommand, so it must already have an open connection.
                dbCommand.CommandText = "INSERT INTO tpv_gestion (dato1,dato2,dato3) VALUES (" & MySqlNumero(calculoLicencia) & "," & MySqlNumero(calculoDato3) & "," & MySqlNumero(CalculoDias) & ")"
                dbCommand.ExecuteNonQuery()


                MessageBox.Show("Dispone de 30 días para registrar su licencia", "Registro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return True
            End If
salida:
            datos = Nothing

            If calculoLicencia <> dato1 Then
                MessageBox.Show("Número de licencia incorrecto. Acceso denegado", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dato3 = litNoLic Then
                MessageBox.Show("Su licencia está caducada", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim DiasFormulas As Double = Dias_Transcurridos()

            ' Reverses the encoding above. Continuing the example, on day 8001 this gives 8030 -
            ' 8001 = 29 days left.
            Dim CalculoDias2 As Double = dato3 - nSerie - 8521345 - DiasFormulas

            ' More than 400 days left cannot come from the 30-day start, so the stored value is
            ' refused.
            If CalculoDias2 > 400 Then
                MessageBox.Show("Se ha detectado un intento de pirateo de la aplicación", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If CalculoDias2 <= 0 Then
                MessageBox.Show("Su licencia está caducada", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


                ' Overwriting dato3 with the marker makes later runs stop at the earlier expired
                ' check, even if the day count changes.
                dbCommand.CommandText = "UPDATE tpv_gestion SET dato3 = " & litNoLic
                dbCommand.ExecuteNonQuery()

                Return False
            End If

            ' Within the last month a reminder is shown, but the check still passes.
            If CalculoDias2 < 31 Then
                MessageBox.Show("Dispone de " & CalculoDias2 & " dias para registrar su licencia", "Registro", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show("Error. No se puede acceder a la aplicación." & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            datos = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Whole days from the start of 2000 to today; the date string reads the same in either
    ''' day-month order.
    ''' </summary>
    Private Function Dias_Transcurridos() As Double

        Dias_Transcurridos = Double.Parse(DateDiff(DateInterval.Day, DateValue("01/01/2000"), Now.Date))

    End Function


End Module
