' Arranque: lectura de TPVDorbeNex.ini, licencia rechazada, conexión local y creación de tablas.
Public Class InicioTests

    <Fact>
    Public Sub ElArranqueLeeElIniYConLaLicenciaRechazadaUsaLaConexionLocal()
        BaseLimpia()
        ' Cleared so that the later "TIENDA1" can only have come from the ini read during Main.
        LorroRex.nTienda = Nothing
        Dim menuVisible As Boolean
        ' Answers in the order the dialogs appear: Yes to the offer of the local connection
        ' (confirmed by the message check below), then the login, then the main window once it
        ' shows.
        Responder(DialogResult.Yes,
                  CType(Sub(f) Entrar(f, "Administrador", "admin"), Action(Of Form)),
                  CType(Sub(f)
                            menuVisible = CType(f, LorroRex.frmCaratula).EstadísticasToolStripMenuItem.Visible
                            ' Sin la carpeta del programa (el arranque crea en ella la de imágenes), la
                            ' limpieza al salir falla antes de End y la prueba sigue viva.
                            If IO.Directory.Exists("C:/EvvoLin") Then IO.Directory.Delete("C:/EvvoLin", True)
                            ' Ending the loop and hiding the window lets Main return to the test
                            ' instead of staying in its message loop.
                            SalirDelBucle = True
                            f.Hide()
                        End Sub, Action(Of Form)))
        EnInterfaz(AddressOf LorroRex.Mod_Inicial.Main)
        Assert.Equal("TIENDA1", LorroRex.nTienda)
        Assert.Equal("1", LorroRex.nCaja)
        Assert.True(LorroRex.ConexionLocalActiva)
        Assert.Equal("127.0.0.1", LorroRex.IPServidor)
        Assert.Equal("ps", LorroRex.PrefijoBDAPS)
        Assert.Equal("LR", LorroRex.MarcaTienda)
        Assert.Contains(Mensajes, Function(m) m.Contains("¿Desea utilizar TEMPORALMENTE la conexión local?"))
        Assert.Equal("lorrorexdat", LorroRex.BaseDeDatos)
        Assert.True(menuVisible)
    End Sub

    <Fact>
    Public Sub LaLicenciaSinServidorDeControlSeRechaza()
        ' It starts True, so the False check below shows that Comprobar_Licencia itself returned
        ' False.
        Dim aceptada As Boolean = True
        ' Loopback is used as the control server, where none answers, so the license cannot be
        ' confirmed.
        LorroRex.IPServidor = "127.0.0.1"
        EnInterfaz(Sub() aceptada = LorroRex.Comprobar_Licencia("", False, False))
        Assert.False(aceptada)
        ' A license number is filled in even though the license was rejected.
        Assert.False(String.IsNullOrEmpty(LorroRex.NumLicencia))
        Assert.Contains(Mensajes, Function(m) m.Contains("alritor_ucontro"))
    End Sub

    <Fact>
    Public Sub LasTablasSeCreanAlArrancarYLosMenusLasVuelvenACrearYComprobar()
        ' An empty database makes Leer_Parametros_Iniciales find no tables, so it asks whether to
        ' create them, and the Yes below accepts.
        Consola("bash", RaizProyecto() & "/.ci/db.sh --vaciar")
        Conectar()
        Responder(DialogResult.Yes)
        EnInterfaz(AddressOf LorroRex.Leer_Parametros_Iniciales)
        Assert.Contains(Mensajes, Function(m) m.Contains("¿Desea crearlas?"))
        ' Table creation seeds the administrator with id 1 and tipo 0, and a single parameters
        ' row.
        Assert.Equal("admin", Valor("SELECT password FROM tpv_usuarios WHERE id=1 AND nombre='Administrador' AND tipo=0"))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_parametros")))
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(DialogResult.Yes)
                       c.CrearTablasToolStripMenuItem.PerformClick()
                       ' Dropping tpv_gestion lets the check step prove it recreates missing
                       ' tables. It asks nothing, since only the create confirmation shows up in
                       ' Mensajes.
                       Valor("DROP TABLE tpv_gestion")
                       c.ComprobarTablasToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Equal({"¿Está seguro que desea crear las tablas?"}, Mensajes.ToArray())
        ' Running create again over existing tables does not duplicate the seeded user or the
        ' parameters row.
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_usuarios")))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_parametros")))
        Assert.NotNull(Valor("SELECT 1 FROM information_schema.tables WHERE table_schema='" & BD & "' AND table_name='tpv_gestion'"))
    End Sub

    <Fact>
    Public Sub ElLoginPideUsuarioYContraseñaYAbreElMenuDeSuPerfil()
        BaseLimpia()
        Dim menus As Boolean
        EnInterfaz(Sub()
                       Responder(CType(Sub(f)
                                           Dim l = CType(f, LorroRex.Login)
                                           ' With nothing selected, OK gives "Seleccione un
                                           ' usuario". Then a wrong password gives the second
                                           ' message before the right one is accepted.
                                           l.cbUsuarios.SelectedIndex = -1
                                           l.cbUsuarios.Text = ""
                                           l.OK.PerformClick()
                                           Entrar(f, "Administrador", "mala")
                                           Entrar(f, "Administrador", "admin")
                                       End Sub, Action(Of Form)))
                       Dim c As New LorroRex.frmCaratula
                       c.Show()
                       menus = c.ProveedoresToolStripMenuItem.Enabled AndAlso c.EstadísticasToolStripMenuItem.Visible
                   End Sub)
        Assert.Equal({"Seleccione un usuario", "Contraseña de acceso incorrecta"}, Mensajes.ToArray())
        ' Id 1 and type 0 are the seeded administrator, whose profile turns on the Proveedores and
        ' Estadísticas menus.
        Assert.Equal(1, LorroRex.IdUsuario)
        Assert.Equal(0, LorroRex.TipoUsuario)
        Assert.True(menus)
    End Sub

    <Fact>
    Public Sub EnLaVentanaPrincipalMaximizadaCabenUtilidadesYAyuda()
        BaseLimpia()
        Dim colocados As String = ""
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       c.Width = 1400
                       ' DoEvents lets the layout run at the new width before Placement is read.
                       ' Main means the item stays on the strip rather than moving to the
                       ' overflow.
                       Application.DoEvents()
                       colocados = c.UtilidadesToolStripMenuItem.Placement.ToString() & " " & c.AyudaToolStripMenuItem.Placement.ToString()
                   End Sub)
        Assert.Equal("Main Main", colocados)
    End Sub

End Class
