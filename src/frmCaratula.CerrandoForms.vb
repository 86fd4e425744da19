' Part of the main window that keeps its child windows in fields and reacts when they close. Each
' field here is declared WithEvents, so the window it holds sends its FormClosed event to
' CerrandoForms through the Handles clause; the field must hold the window before it closes for
' this to happen. On a close, CerrandoForms queues the window's disposal, turns both timers back
' on, and then clears every field whose type the closing window matches. Several fields share one
' window type, so a single close can clear more than one field.
Partial Class frmCaratula
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Holds the PrevisionEconomica window while it is open, and CerrandoForms sets it back to
    ''' Nothing when a PrevisionEconomica window closes.
    ''' </summary>
    Private WithEvents f79 As PrevisionEconomica
    ''' <summary>
    ''' f80 and f82 are both Sincronizar fields. CerrandoForms matches by type, so closing any
    ''' Sincronizar window clears both of these along with every other Sincronizar field.
    ''' </summary>
    Private WithEvents f80 As Sincronizar
    Private WithEvents f81 As RegistroIO
    Private WithEvents f82 As Sincronizar
    ''' <summary>
    ''' Marcas and ProductosMarcas each have their own TypeOf test in CerrandoForms, and only that
    ''' test assigns the field.
    ''' </summary>
    Private WithEvents f83 As Marcas
    Private WithEvents f84 As ProductosMarcas


    ''' <summary>
    ''' Runs when any tracked child window closes, and when the one Timer1_Tick opens does. The
    ''' window is disposed and the main window's timers are turned on again. Setting the matching
    ''' field to Nothing also unhooks this handler from that instance, so the next open creates and
    ''' wires a fresh window.
    ''' </summary>
    Private Sub CerrandoForms(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _
        f0.FormClosed, f1.FormClosed, f2.FormClosed, f3.FormClosed, f4.FormClosed, f6.FormClosed, f7.FormClosed, f8.FormClosed, _
        f16.FormClosed, f17.FormClosed, f18.FormClosed, f19.FormClosed, f20.FormClosed, f21.FormClosed, f22.FormClosed, f23.FormClosed, _
        f24.FormClosed, f25.FormClosed, f26.FormClosed, f27.FormClosed, f28.FormClosed, f29.FormClosed, f30.FormClosed, f31.FormClosed, _
        f32.FormClosed, f33.FormClosed, f34.FormClosed, f35.FormClosed, f36.FormClosed, f37.FormClosed, f38.FormClosed, f39.FormClosed, _
        f40.FormClosed, f41.FormClosed, f42.FormClosed, f43.FormClosed, f44.FormClosed, f45.FormClosed, f46.FormClosed, f47.FormClosed, _
        f48.FormClosed, f49.FormClosed, f50.FormClosed, f51.FormClosed, f52.FormClosed, f53.FormClosed, f54.FormClosed, f55.FormClosed, _
        f56.FormClosed, f57.FormClosed, f58.FormClosed, f59.FormClosed, f60.FormClosed, f61.FormClosed, f62.FormClosed, f63.FormClosed, _
        f64.FormClosed, f65.FormClosed, f66.FormClosed, f67.FormClosed, f68.FormClosed, f69.FormClosed, f70.FormClosed, f71.FormClosed, _
        f72.FormClosed, f73.FormClosed, f74.FormClosed, f75.FormClosed, f76.FormClosed, f77.FormClosed, f78.FormClosed, f79.FormClosed, _
        f80.FormClosed, f81.FormClosed, f82.FormClosed, f83.FormClosed, f84.FormClosed, f85.FormClosed, f86.FormClosed
        ' A screen shown with ShowDialog is only hidden when it closes: it is disposed here, after this
        ' event (BeginInvoke). Left to the finalizer, Mono disposes it on another thread and dies in GDI+.
        BeginInvoke(New MethodInvoker(AddressOf CType(sender, Form).Dispose))
        ' The main window is in front again. Windows gives it the focus and its GotFocus turns the
        ' timers on; Mono without a window manager gives it none, so they go on here.
        Timer1.Enabled = True
        ' Both timers are enabled on every close, even if another child window is still open at
        ' that moment.
        Timer2.Enabled = True
        ' The checks are separate If blocks, not ElseIf, so every test runs on each close. TypeOf
        ' also succeeds for a subclass of the tested type. Example: closing an AcercaDe window
        ' clears f0, and each remaining test then fails.
        If TypeOf sender Is AcercaDe Then
            f0 = Nothing
        End If
        If TypeOf sender Is Clientes Then
            f1 = Nothing
        End If
        If TypeOf sender Is Proveedores Then
            f2 = Nothing
        End If
        If TypeOf sender Is FormasPago Then
            f3 = Nothing
        End If
        If TypeOf sender Is Parametros Then
            f4 = Nothing
        End If
        If TypeOf sender Is Familias Then
            f6 = Nothing
        End If
        If TypeOf sender Is Ventas Then
            f7 = Nothing
        End If
        If TypeOf sender Is Vendedores Then
            f8 = Nothing
        End If
        If TypeOf sender Is Atributos Then
            f16 = Nothing
        End If
        If TypeOf sender Is frmRegistrar Then
            f17 = Nothing
        End If
        If TypeOf sender Is Productos Then
            f18 = Nothing
        End If
        If TypeOf sender Is Login Then
            f19 = Nothing
        End If
        If TypeOf sender Is Usuarios Then
            f20 = Nothing
        End If
        If TypeOf sender Is EntradaStock Then
            f21 = Nothing
        End If
        If TypeOf sender Is frmEstadisticas Then
            f22 = Nothing
        End If
        If TypeOf sender Is frmEtiquetas Then
            f23 = Nothing
        End If
        ' This is the first of many tests for the same type. Closing any one Sincronizar window
        ' clears f24, f26, f31, f37, f38, f43 to f45, f48 to f52, f55, f57, f59 to f78, f80, f82,
        ' f85 and f86 in the same pass.
        If TypeOf sender Is Sincronizar Then
            f24 = Nothing
        End If
        If TypeOf sender Is Traspaso_Stock Then
            f25 = Nothing
        End If
        ' Clearing a field whose Sincronizar window is still open unhooks that window from this
        ' handler. When it closes later, it is neither disposed here nor re-enables the timers
        ' through this sub.
        If TypeOf sender Is Sincronizar Then
            f26 = Nothing
        End If
        If TypeOf sender Is Inventario Then
            f27 = Nothing
        End If
        ' ImportarDatos works the same way: f28, f29, f32, f35 and f39 are all cleared when any
        ' ImportarDatos window closes.
        If TypeOf sender Is ImportarDatos Then
            f28 = Nothing
        End If
        If TypeOf sender Is ImportarDatos Then
            f29 = Nothing
        End If
        If TypeOf sender Is Pedidos Then
            f30 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f31 = Nothing
        End If
        If TypeOf sender Is ImportarDatos Then
            f32 = Nothing
        End If
        If TypeOf sender Is Gestion_Tiendas Then
            f33 = Nothing
        End If
        If TypeOf sender Is ProductosPrestashop Then
            f34 = Nothing
        End If
        If TypeOf sender Is ImportarDatos Then
            f35 = Nothing
        End If
        If TypeOf sender Is EntradaAlbaranes Then
            f36 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f37 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f38 = Nothing
        End If
        If TypeOf sender Is ImportarDatos Then
            f39 = Nothing
        End If
        If TypeOf sender Is Inventario_Sel Then
            f40 = Nothing
        End If
        If TypeOf sender Is ProductosCategorias Then
            f41 = Nothing
        End If
        If TypeOf sender Is ProductosDesuso Then
            f42 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f43 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f44 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f45 = Nothing
        End If
        If TypeOf sender Is Descuentos Then
            f46 = Nothing
        End If
        If TypeOf sender Is AtributosDesuso Then
            f47 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f48 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f49 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f50 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f51 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f52 = Nothing
        End If
        If TypeOf sender Is Taras Then
            f53 = Nothing
        End If
        If TypeOf sender Is ProductosProveedores Then
            f54 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f55 = Nothing
        End If
        If TypeOf sender Is MovimientosEfectivo Then
            f56 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f57 = Nothing
        End If
        ' This is the only test for sms, so closing that window clears f58 alone.
        If TypeOf sender Is sms Then
            f58 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f59 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f60 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f61 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f62 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f63 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f64 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f65 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f66 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f67 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f68 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f69 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f70 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f71 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f72 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f73 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f74 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f75 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f76 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f77 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f78 = Nothing
        End If
        ' This is the only test for PrevisionEconomica, so closing that window clears f79 alone.
        If TypeOf sender Is PrevisionEconomica Then
            f79 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f80 = Nothing
        End If
        ' This is the only test for RegistroIO, so closing that window clears f81 alone.
        If TypeOf sender Is RegistroIO Then
            f81 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f82 = Nothing
        End If
        ' The test for Marcas clears f83 and nothing else.
        If TypeOf sender Is Marcas Then
            f83 = Nothing
        End If
        ' The test for ProductosMarcas clears f84 and nothing else.
        If TypeOf sender Is ProductosMarcas Then
            f84 = Nothing
        End If
        ' These are the last two Sincronizar fields. Once the sub returns, the Dispose queued at
        ' the top runs on the closed window, and by then its field is already Nothing.
        If TypeOf sender Is Sincronizar Then
            f85 = Nothing
        End If
        If TypeOf sender Is Sincronizar Then
            f86 = Nothing
        End If
    End Sub

End Class
