' Arqueo de caja de Estadísticas, completo y resumido: impreso en la impresora de tickets (la impresora
' PDF de CUPS, leído con pdftotext) o escrito en arqueo.txt, y su movimiento de entrada de efectivo.
Imports System.Text.RegularExpressions

Public Class ArqueoTests

    Private Const Imprimir = "¿Desea imprimir el arqueo por la impresora de tickets?"
    Private Const ImprimirResumido = "¿Desea imprimir el arqueo resumido por la impresora de tickets?"
    Private Const Movimiento = "¿Desea generar un movimiento de entrada de efectivo correspondiente al arqueo de hoy?"
    ''' <summary>El arqueo en pantalla acaba abriendo arqueo.txt con Process.Start, que Mono 6.8 no sabe abrir: el programa muestra el error.</summary>
    Private Const NoSeAbre = "Cannot find the specified file"
    ''' <summary>C:\EvvoLin\LorroRex\arqueo.txt tal como lo deja MONO_IOMAP: bajo la carpeta de trabajo.</summary>
    Private Const Fichero = "C:/EvvoLin/LorroRex/arqueo.txt"
    ''' <summary>Importe y motivo (sin la hora) del movimiento del arqueo nº 1 de hoy: el efectivo cobrado.</summary>
    Private ReadOnly Motivo As String = "70.00 Arqueo nº 1 del dia " & Date.Today.ToString("dd/MM/yyyy")

    ''' <summary>
    ''' Ventas de UtilidadesTests (dos tickets de ANA de hoy, 70 y 30) con el segundo cobrado con tarjeta y las
    ''' líneas en la categoría CAMISAS; la impresora PDF como impresora de tickets de la tienda (lo que guarda
    ''' Parámetros) y la carpeta del programa C:\EvvoLin\LorroRex.
    ''' </summary>
    Private Sub Preparar()
        BaseLimpia()
        UtilidadesTests.Ventas()
        Consola("mysql", "-uroot " & BD, "UPDATE tpv_tickets SET Efectivo=0, Tarjeta=30 WHERE CodigoBarras='T2';" &
                "INSERT INTO tpv_categorias (id, nombre) VALUES (1, 'CAMISAS'); UPDATE tpv_tickets_lineas SET Familia=1;" &
                "UPDATE tpv_tiendas SET Impresora='PDF';")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Fichero))
        IO.File.Delete(Fichero)
    End Sub

    ''' <summary>Abre Estadísticas desde el menú, elige el arqueo y lo pide con esas respuestas; devuelve la hora de inicio.</summary>
    Private Function Arqueo(elegir As Func(Of LorroRex.frmEstadisticas, RadioButton), ParamArray respuestas() As Object) As Date
        Dim inicio = Date.Now
        UtilidadesTests.Pedir(elegir, respuestas)
        Return inicio
    End Function

    ''' <summary>Texto, con los espacios juntados, del PDF de cierre de caja impreso desde ese momento; espera a cups-pdf.</summary>
    Private Function Impreso(desde As Date) As String
        Dim carpeta = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        For vez = 1 To 60
            For Each pdf In IO.Directory.GetFiles(carpeta, "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= desde.AddSeconds(-1))
                Dim texto = ""
                Try
                    texto = Consola("pdftotext", "-raw """ & pdf & """ -")
                Catch ex As Exception
                End Try
                If texto.Contains("CIERRE DE CAJA") Then Return Regex.Replace(texto, "\s+", " ")
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function

    ''' <summary>El movimiento de efectivo del arqueo nº 1 de hoy: importe y motivo sin la hora.</summary>
    Private Function MovimientoGuardado() As Object
        Return Valor("SELECT CONCAT(Importe, ' ', SUBSTRING_INDEX(Motivo, ' a las', 1)) FROM tpv_mov_efectivo WHERE Fecha=CURDATE() AND Tienda='TIENDA1'")
    End Function

    <Fact>
    Public Sub ElArqueoImpresoDaLasVentasPorVendedorYCategoriaYLasFormasDePagoYGuardaElMovimiento()
        Preparar()
        Dim inicio = Arqueo(Function(e) e.rdResumenCaja, DialogResult.Yes, DialogResult.Yes)
        Assert.Equal({Imprimir, Movimiento}, Mensajes.ToArray())
        ' Cada fila se dibuja importe antes que nombre.
        Dim texto = Impreso(inicio)
        For Each t In {"VENTAS POR VENDEDOR 2 100,00 ANA", "VENTAS POR CATEGORIAS 4 100,00 CAMISAS", "2 TICKETS 100,00 1-2 INTERVALO 70,00 EFECTIVO 30,00 TARJETA"}
            Assert.Contains(t, texto)
        Next
        Assert.Equal(Motivo, MovimientoGuardado())
        Assert.Equal(2, CInt(Valor("SELECT ContadorArqueos FROM tpv_tiendas WHERE nombre='TIENDA1'")))
    End Sub

    <Fact>
    Public Sub ElArqueoResumidoImpresoDaLasFormasDePagoYGuardaElMovimiento()
        Preparar()
        Dim inicio = Arqueo(Function(e) e.rdResumenCajaResumido, DialogResult.Yes, DialogResult.Yes)
        Assert.Equal({ImprimirResumido, Movimiento}, Mensajes.ToArray())
        Dim texto = Impreso(inicio)
        Assert.Contains("DESGLOSE 2 TICKETS 100,00 1-2 INTERVALO 70,00 EFECTIVO 30,00 TARJETA", texto)
        Assert.DoesNotContain("ANA", texto)
        Assert.Equal(Motivo, MovimientoGuardado())
    End Sub

    <Fact>
    Public Sub ElArqueoEnPantallaSeEscribeEnArqueoTxtYGuardaElMovimiento()
        Preparar()
        Arqueo(Function(e) e.rdResumenCaja, DialogResult.No, DialogResult.Yes)
        Assert.Equal({Imprimir, Movimiento, NoSeAbre}, Mensajes.ToArray())
        Dim texto = Regex.Replace(IO.File.ReadAllText(Fichero), " +", " ")
        For Each t In {"2 ANA 100,00", "4 CAMISAS 100,00", "TICKETS 2", "EFECTIVO 70,00", "TARJETA 30,00"}
            Assert.Contains(t, texto)
        Next
        Assert.Equal(Motivo, MovimientoGuardado())
    End Sub

    <Fact>
    Public Sub ElArqueoResumidoEnPantallaSeEscribeEnArqueoTxtYGuardaElMovimiento()
        Preparar()
        Arqueo(Function(e) e.rdResumenCajaResumido, DialogResult.No, DialogResult.Yes)
        Assert.Equal({ImprimirResumido, Movimiento, NoSeAbre}, Mensajes.ToArray())
        Dim texto = Regex.Replace(IO.File.ReadAllText(Fichero), " +", " ")
        For Each t In {"TICKETS 2", "EFECTIVO 70,00", "TARJETA 30,00"}
            Assert.Contains(t, texto)
        Next
        Assert.DoesNotContain("ANA", texto)
        Assert.Equal(Motivo, MovimientoGuardado())
    End Sub

    <Fact>
    Public Sub ElArqueoSinCategoriasSeImprimeIgual()
        Preparar()
        SQL("DELETE FROM tpv_categorias")
        Dim inicio = Arqueo(Function(e) e.rdResumenCaja, DialogResult.Yes, DialogResult.Yes)
        Assert.Equal({Imprimir, Movimiento}, Mensajes.ToArray())
        Assert.Contains("2 TICKETS 100,00 1-2 INTERVALO 70,00 EFECTIVO", Impreso(inicio))
    End Sub

    <Fact>
    Public Sub ElMovimientoDelArqueoResumidoDescuentaElEfectivoDevueltoAunqueLosValesIgualenLasDevoluciones()
        Preparar()
        ' Una devolución de 20 en efectivo y un vale de 20 del mismo día: el bloque de devoluciones no se imprime.
        SQL("INSERT INTO tpv_tickets SET CodigoBarras='T3',Ticket=3,Fecha=CURDATE(),Hora='13:00',Vendedor='1',Total=-20,Efectivo=-20,Tienda='TIENDA1',Caja='1'",
            "INSERT INTO tpv_vales SET CodigoBarras='V1',Vale=1,Fecha=CURDATE(),Total=20,TotalOriginal=20,Tienda='TIENDA1',Caja='1'")
        Arqueo(Function(e) e.rdResumenCajaResumido, DialogResult.Yes, DialogResult.Yes)
        Assert.Equal({ImprimirResumido, Movimiento}, Mensajes.ToArray())
        Assert.Equal(Motivo.Replace("70.00", "50.00"), MovimientoGuardado())
    End Sub

End Class
