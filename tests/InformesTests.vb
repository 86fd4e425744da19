' Informes de Estadísticas: arqueo, ventas por vendedor, cliente y hora, comisiones, puntos,
' aperturas de cajón, fichajes, compra/venta e informe diario.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class InformesTests

    ''' <summary>
    ''' Already wrapped in single quotes and in yyyy-MM-dd form, so it can be pasted straight into
    ''' the SQL strings as a date literal. It is computed once, when the class is first used.
    ''' </summary>
    Private Shared ReadOnly Hoy As String = "'" & Date.Today.ToString("yyyy-MM-dd") & "'"

    ''' <summary>
    ''' Las ventas de UtilidadesTests y además: el ticket 1 cobrado con 100 y 30 de cambio, un ticket 3
    ''' de LUIS a la clienta EVA pagado con tarjeta (tipo 2) a las 12:50, y un ticket 9 en TIENDA2.
    ''' </summary>
    Private Shared Sub MasVentas(Optional sql As String = "")
        ' The base sales come first because the UPDATE below targets ticket T1, which that call
        ' creates. A test's extra statements are appended last, so they run after these rows
        ' exist, in the same mysql call.
        UtilidadesTests.Ventas()
        ' T9 belongs to TIENDA2 and is sold by vendedor 1. The per-vendedor totals below leave out
        ' its 45, so rows from another store must stay out of TIENDA1's reports.
        Consola("mysql", "-uroot " & BD, "UPDATE tpv_tickets SET Efectivo=100,Devolucion=30 WHERE CodigoBarras='T1';" &
                "INSERT INTO tpv_vendedores SET Codigo='2',Descripcion='LUIS',Tienda='TIENDA1';INSERT INTO tpv_clientes SET Codigo=7,Nombre='EVA';" &
                "INSERT INTO tpv_tickets SET CodigoBarras='T3',Ticket=3,Fecha=" & Hoy & ",Hora='12:50',Vendedor='2',Cliente=7,Total=100,Tarjeta=100,EsAMEX=2,Tienda='TIENDA1',Caja='1';" &
                "INSERT INTO tpv_tickets SET CodigoBarras='T9',Ticket=9,Fecha=" & Hoy & ",Hora='11:00',Vendedor='1',Total=45,Efectivo=45,Tienda='TIENDA2',Caja='1';" & sql)
    End Sub

    ''' <summary>La hoja del informe: el libro que queda a la vista o, si se da, el guardado en Documentos\EvvoLin.</summary>
    Private Function Informe(elegir As Func(Of LorroRex.frmEstadisticas, RadioButton), Optional guardado As String = Nothing) As Excel.Worksheet
        ' With no file name, the sheet is taken from the workbook the report leaves open.
        If guardado Is Nothing Then Return UtilidadesTests.Informe(elegir)
        Dim libro = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "EvvoLin", guardado)
        ' Deleting the old file first means the workbook opened below can only be the one this
        ' request wrote.
        If IO.File.Exists(libro) Then IO.File.Delete(libro)
        UtilidadesTests.Pedir(elegir)
        ' Después el programa abre la carpeta con explorer.exe, sin más mensajes.
        Assert.StartsWith("Creación de hoja excel concluida. Guardado en ", Mensajes.Single())
        ' Worksheets is 1-based, so index 1 is the first sheet of the saved workbook.
        Return New Excel.Application().Workbooks.Open(libro).Worksheets(1)
    End Function

    ''' <summary>Las filas dadas con las columnas dadas separadas por '|'.</summary>
    Private Shared Function Filas(hoja As Excel.Worksheet, desde As Integer, hasta As Integer, ParamArray columnas() As Integer) As String()
        ' Range takes a start and a count, so 6 to 11 gives 6 rows. String.Join writes an empty
        ' cell as nothing between the separators, so a blank row over six columns reads "|||||".
        Return Enumerable.Range(desde, hasta - desde + 1).Select(Function(f) String.Join("|", columnas.Select(Function(c) CStr(hoja.Cells(f, c).Value)))).ToArray()
    End Function

    ''' <summary>
    ''' Trace for ticket 1: paid 100 in cash with 30 change, so net cash is 70. Ticket 2 adds 30 in
    ''' cash. LUIS's T3 is 100 on card of type 2, so it also fills column 8. Every sale is today, so
    ''' the day and month subtotals match: 100 cash + 100 card = 200.
    ''' </summary>
    <Fact>
    Public Sub ElArqueoRepartePorFormaDePagoConSubtotalesDelDiaYDelMes()
        BaseLimpia()
        MasVentas()
        Dim hoja = Informe(Function(e) e.rdArqueo, "TIENDA1 - ARQUEO.xlsx")
        ' Vendedor, ticket, efectivo neto, tarjeta, efectivo + tarjeta, tarjeta del tipo 2.
        Assert.Equal({"LUIS|3|0|100||100", "ANA|2|30|0||", "ANA|1|70|0||", "||100|100|200|100", "||100|100|200|100", "|||||"},
                     Filas(hoja, 6, 11, 1, 3, 4, 5, 6, 8))
    End Sub

    ''' <summary>
    ''' ANA's total is 30 + 70 = 100, not 145, so T9 from TIENDA2 is not counted. Within a seller,
    ''' tickets are listed from the highest number down (2 before 1).
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorVendedorDaSusTicketsYSuTotal()
        BaseLimpia()
        MasVentas()
        Dim hoja = Informe(Function(e) e.rdVendedor)
        Assert.Equal({"ANA||", "2||30", "1||70", "||", "ANA|Total:|100", "||", "LUIS||", "3|EVA|100", "||", "LUIS|Total:|100", "||", "||"},
                     Filas(hoja, 6, 17, 1, 5, 6))
    End Sub

    ''' <summary>
    ''' Tickets with no client are grouped under "Venta mostrador". Column 5 switches to the
    ''' seller's name here, where the per-seller report shows the client.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorClienteDaSusTicketsYSuTotal()
        BaseLimpia()
        MasVentas()
        Dim hoja = Informe(Function(e) e.rdCliente)
        Assert.Equal({"Venta mostrador||", "2|ANA|30", "1|ANA|70", "||", "Venta mostrador|Total:|100", "||", "EVA||", "3|LUIS|100", "||", "EVA|Total:|100", "||", "||"},
                     Filas(hoja, 6, 17, 1, 5, 6))
    End Sub

    ''' <summary>
    ''' Hour 12 holds 2 tickets totalling 130, so the average is 65. Hour 10 holds one ticket of 70.
    ''' The rows are ordered by amount, 130 before 70, not by clock hour.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorHoraOrdenaLasHorasPorImporte()
        BaseLimpia()
        MasVentas()
        Dim hoja = Informe(Function(e) e.rdHoras)
        Assert.Equal({"12|2|130|65", "10|1|70|70", "|||"}, Filas(hoja, 6, 8, 1, 2, 3, 4))
    End Sub

    ''' <summary>
    ''' Every month's forecast is 100 and TIENDA1's variable is 10; only ANA gets Variable=5. ANA's
    ''' row ends in 15 = 5 + 10. LUIS also sells 100 but has no Variable and gets 0 in each
    ''' commission column. The last row adds the sales: 100 + 100 = 200.
    ''' </summary>
    <Fact>
    Public Sub LasComisionesSumanElPorcentajeYElFijoAlLlegarALaPrevision()
        BaseLimpia()
        MasVentas("UPDATE tpv_tiendas SET enero=100,febrero=100,marzo=100,abril=100,mayo=100,junio=100,julio=100,agosto=100,septiembre=100,octubre=100,noviembre=100,diciembre=100,variable=10 WHERE nombre='TIENDA1';" &
                  "UPDATE tpv_vendedores SET Variable=5 WHERE Codigo='1';")
        Dim hoja = Informe(Function(e) e.rdInformeComisiones, "TIENDA1 - VARIABLE.xlsx")
        Assert.StartsWith("PREVISIÓN MESUAL DE " & UCase(MonthName(Date.Today.Month)) & ": 100", hoja.Cells(4, 1).Value)
        Assert.Equal({"ANA|100|5|5|10|15", "LUIS|100|0|0|0|0", "|||||", "|200||||"}, Filas(hoja, 8, 11, 1, 2, 3, 4, 5, 6))
    End Sub

    ''' <summary>
    ''' The 99-point row is in TIENDA2 and does not appear. The TIENDA1 rows come out latest hour
    ''' first, 17:30 before 11:00.
    ''' </summary>
    <Fact>
    Public Sub ElUsoDePuntosDaClienteProductoYPuntosDeLaTienda()
        BaseLimpia()
        MasVentas("INSERT INTO tpv_productos_puntos (idcli,idprod,puntos,fecha,hora,vendedor,tienda,caja) VALUES (7,10,50," & Hoy & ",'11:00','ANA','TIENDA1','1')," &
                  "(7,11,20," & Hoy & ",'17:30','ANA','TIENDA1','1'),(7,10,99," & Hoy & ",'12:00','ANA','TIENDA2','1');")
        Dim hoja = Informe(Function(e) e.rdUsoPuntos)
        Assert.Equal({"17:30|EVA|CAMISA ROJA|20|ANA", "11:00|EVA|CAMISA AZUL|50|ANA", "||||"}, Filas(hoja, 8, 10, 2, 3, 4, 5, 6))
    End Sub

    ''' <summary>
    ''' The openings are inserted out of order and come out ascending, 09:05 before 18:40. The
    ''' TIENDA2 opening is not listed, and column 1 holds today's date.
    ''' </summary>
    <Fact>
    Public Sub LasAperturasDeCajonSeListanPorHora()
        BaseLimpia()
        Consola("mysql", "-uroot " & BD, "INSERT INTO tpv_contador_aperturas_cajon (Fecha,Hora,Tienda) VALUES (" & Hoy & ",'18:40','TIENDA1'),(" & Hoy & ",'09:05','TIENDA1'),(" & Hoy & ",'10:00','TIENDA2');")
        Dim hoja = Informe(Function(e) e.rdAperturasCajon)
        Assert.Equal({"09:05", "18:40", ""}, Filas(hoja, 8, 10, 2))
        Assert.Equal(Date.Today, CDate(hoja.Cells(8, 1).Value).Date)
    End Sub

    ''' <summary>
    ''' hora and minuto are joined with padding, so 9 and 5 give "09:05". Type E is shown as ENTRADA
    ''' and S as SALIDA. Rows are sorted by time, and LUIS's TIENDA2 entry is left out.
    ''' </summary>
    <Fact>
    Public Sub LasEntradasYSalidasDelPersonalSeListanConSuHora()
        BaseLimpia()
        Consola("mysql", "-uroot " & BD, "INSERT INTO tpv_entradassalidas (nombre,hora,minuto,fecha,tipo,tienda) VALUES ('ANA',14,0," & Hoy & ",'S','TIENDA1')," &
                "('ANA',9,5," & Hoy & ",'E','TIENDA1'),('LUIS',9,0," & Hoy & ",'E','TIENDA2');")
        Dim hoja = Informe(Function(e) e.rdEntradasSalidas)
        Assert.Equal({"ANA|09:05|ENTRADA", "ANA|14:00|SALIDA", "||"}, Filas(hoja, 6, 8, 1, 3, 4))
    End Sub

    ''' <summary>
    ''' REF10 counts only the 3 units bought at TIENDA1; A3's 5 units at TIENDA2 are left out. REF11
    ''' adds its two delivery notes: 2 + 1 = 3 bought.
    ''' </summary>
    <Fact>
    Public Sub LaCompraVentaDaUnidadesEImportesDeCadaProducto()
        BaseLimpia()
        UtilidadesTests.Ventas()
        Consola("mysql", "-uroot " & BD, "INSERT INTO tpv_albaranes (proveedor,albaran,fecha,tienda,ean13,referencia,nombre,coste,pvp,cantidad,color,talla) VALUES " &
                "(1,'A1'," & Hoy & ",'TIENDA1','8400000000011','REF10','CAMISA AZUL',8,20,3,'AZUL','M'),(1,'A1'," & Hoy & ",'TIENDA1','8400000000028','REF11','CAMISA ROJA',12,30,2,'ROJA','L')," &
                "(1,'A2'," & Hoy & ",'TIENDA1','8400000000028','REF11','CAMISA ROJA',12,30,1,'ROJA','L'),(1,'A3'," & Hoy & ",'TIENDA2','8400000000011','REF10','CAMISA AZUL',8,20,5,'AZUL','M');")
        ' Trace for REF11: 3 bought at cost 12 = 36 and 2 sold at 30 = 60, with current stock 2.
        ' So initial stock is 2 - 3 + 2 = 1. For REF10: 3 × 8 = 24, 2 × 20 = 40, and 4 - 3 + 2 =
        ' 3.
        Dim hoja = Informe(Function(e) e.rdInformeCompraVenta)
        ' Stock inicial = actual - comprado + vendido; los importes son unidades por precio.
        Assert.Equal({"REF10|CAMISA AZUL|AZUL|M|8400000000011|3|3|2|4|24|40", "REF11|CAMISA ROJA|ROJA|L|8400000000028|1|3|2|2|36|60", "||||||||||"},
                     Filas(hoja, 6, 8, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11))
    End Sub

    ''' <summary>
    ''' TIENDA2 is added to tpv_tiendas so the rebuild also covers that store. The old row with 999
    ''' must be gone, since both remaining rows have Fecha=CURDATE() printing 1. TIENDA1: 100 cash,
    ''' 100 card, 200 in all, tickets 1 to 3.
    ''' </summary>
    <Fact>
    Public Sub ElInformeDiarioRehaceLosDiariosDeTodasLasTiendas()
        BaseLimpia()
        MasVentas("INSERT INTO tpv_tiendas SET nombre='TIENDA2';INSERT INTO tpv_diarios SET Fecha='2020-01-01',Tienda='TIENDA1',TotalVentas=999;")
        UtilidadesTests.Pedir(Function(e) e.rdInformeDiario)
        Assert.Equal({"Operación realizada"}, Mensajes.ToArray())
        ' El neto es la suma de las bases de las líneas vendidas (tipo 0: sin impuesto); T3 y T9 no tienen líneas.
        Assert.Equal("1 TIENDA1 100.00 100.00 200.00 1 3 3 100.00;1 TIENDA2 45.00 0.00 45.00 9 9 1 0.00",
                     Valor("SELECT GROUP_CONCAT(CONCAT_WS(' ',Fecha=CURDATE(),Tienda,VentasEfectivo,VentasTarjetas,TotalVentas,NTicketInicial,NTicketFinal,NTickets,TotalVentasNetas) ORDER BY Tienda SEPARATOR ';') FROM tpv_diarios"))
    End Sub

End Class
