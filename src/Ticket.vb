' Builds and prints receipt-style documents on a named printer with GDI+ drawing. Callers fill the
' ticket's line lists through the Anadir methods, where items, details and totals are packed into
' '#'-separated strings by the helper classes at the end of the file, and then call one of the
' three Imprime methods. Each of these creates the shared print font, points a PrintDocument at
' the printer and calls Print, whose PrintPage handler stores the page Graphics in gfx and draws
' the sections from top to bottom. Every section gets its vertical position from Renglon, which
' reads the shared contador and imageHeight, and several sections change MargenIzquierdo, so the
' call order in each handler sets both line placement and the left margin the next section
' inherits.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Public Class ticket
    ''' <summary>
    ''' Header, subheader and footer lists hold raw text lines; Elementos, Detalles and Totales hold
    ''' '#'-joined records that are read back by position when drawn.
    ''' </summary>
    Public LineasDeLaCabeza As New ArrayList()
    Public LineasDeLaSubCabeza As New ArrayList()
    Public Elementos As New ArrayList()
    Public Detalles As New ArrayList()
    Public Totales As New ArrayList()
    Public LineasDelPie As New ArrayList()
    ''' <summary>
    ''' The three documents are tied to their PrintPage handlers through WithEvents and Handles, so
    ''' calling Print on one of them runs only the matching handler's sequence of sections.
    ''' </summary>
    Private WithEvents DocumentoAImprimir As New Printing.PrintDocument
    Private WithEvents DocumentoAImprimirCierreCaja As New Printing.PrintDocument
    Private WithEvents DocumentoAImprimirVale As New Printing.PrintDocument
    Private headerImagep As Image
    ''' <summary>
    ''' Number of text rows drawn so far; Renglon multiplies it by the font height, so every section
    ''' adds one after each row to move the next row down.
    ''' </summary>
    Public contador As Integer = 0
    ''' <summary>
    ''' Width in characters used both to wrap long lines and to pad right-aligned amounts; it
    ''' assumes a fixed-width font such as the default Lucida Console.
    ''' </summary>
    Public CaracteresMaximos As Integer = 34
    Public CaracteresMaximosDescripcion As Integer = 22
    ''' <summary>
    ''' Extra vertical offset added to every row once the header image has been drawn, in the same
    ''' page units as Renglon.
    ''' </summary>
    Public imageHeight As Integer = 0
    ''' <summary>
    ''' Sections reassign this before they draw (3, 0, 5, 10 or 2), so a section that sets nothing
    ''' draws at whatever margin the section before it left.
    ''' </summary>
    Public MargenIzquierdo As Double = 2
    Public MargenSuperior As Double = 3
    Public NombreDeLaFuente As String = "Lucida Console"
    Public TamanoDeLaFuente As Integer = 9
    ''' <summary>
    ''' Created at the start of each Imprime call and disposed after Print returns, so it only
    ''' exists while the PrintPage handlers are running.
    ''' </summary>
    Public FuenteImpresa As Font
    Public ColorDeLaFuente As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Only valid inside a PrintPage handler, because it holds the Graphics from that event's
    ''' arguments.
    ''' </summary>
    Public gfx As Graphics
    Public CadenaPorEscribirEnLinea As String = ""
    Private CodBarrasTicket As String

    ''' <summary>
    ''' An ordinary empty method, not a constructor, since VB constructors are declared as Sub New;
    ''' calling it has no effect.
    ''' </summary>
    Public Sub Ticket()

    End Sub
    Public Property HeaderImage() As Image
        Get
            Return headerImagep
        End Get
        Set(ByVal value As Image)
            headerImagep = value
        End Set
    End Property

    Public Property MaximoCaracter() As Integer
        Get
            Return CaracteresMaximos
        End Get
        Set(ByVal value As Integer)
            ' Assigning only when the value differs leaves the same end result as a plain
            ' assignment.
            If Not (value = CaracteresMaximos) Then
                CaracteresMaximos = value
            End If
        End Set
    End Property
    Public Property MaximoCaracterDescripcion() As Integer
        Get
            Return CaracteresMaximosDescripcion
        End Get
        Set(ByVal value As Integer)
            If Not (value = CaracteresMaximosDescripcion) Then
                CaracteresMaximosDescripcion = value
            End If
        End Set
    End Property
    Public Property TamanoLetra() As Integer
        Get
            Return TamanoDeLaFuente
        End Get
        Set(ByVal value As Integer)
            If Not (value = TamanoDeLaFuente) Then
                TamanoDeLaFuente = value
            End If
        End Set
    End Property
    Public Property NombreLetra() As String
        Get
            Return NombreDeLaFuente
        End Get
        Set(ByVal value As String)
            If Not (value = NombreDeLaFuente) Then
                NombreDeLaFuente = value
            End If
        End Set
    End Property

    Public Sub AnadirLineaCabeza(ByVal linea As String)
        LineasDeLaCabeza.Add(linea)
    End Sub

    Public Sub AnadirLineaSubcabeza(ByVal linea As String)
        LineasDeLaSubCabeza.Add(linea)
    End Sub

    ''' <summary>
    ''' The three values are joined into one record such as "2#CAFE#3.00", so none of them may
    ''' contain '#', or the later reads by position return shifted fields.
    ''' </summary>
    Public Sub AnadirElemento(ByVal cantidad As String, ByVal elemento As String, ByVal precio As String)
        Dim obj As New OrdenarElementos
        Elementos.Add(obj.GenerarElemento(cantidad, elemento, precio))
    End Sub

    Public Sub AnadirDetalle(ByVal Iva As String, ByVal Base As String, ByVal Couta As String)
        Dim obj As New OrdenarDetalles
        Detalles.Add(obj.GenerarDetalle(Iva, Base, Couta))
    End Sub


    Public Sub AnadirTotal(ByVal Nombre As String, ByVal Precio As String)
        Dim obj As New OrdernarTotal
        Totales.Add(obj.GenerarTotal(Nombre, Precio))
    End Sub


    Public Sub AnadeLineaAlPie(ByVal linea As String)
        LineasDelPie.Add(linea)
    End Sub

    ''' <summary>
    ''' Returns MaximoCaracter - Izquierda + 1 spaces, because the loop runs from 0 to R inclusive;
    ''' with width 34 and a 5-character amount it gives 30 spaces, and the padded text ends at
    ''' column 35. When Izquierda exceeds MaximoCaracter the loop never runs and the result is
    ''' empty.
    ''' </summary>
    Private Function AlineaTextoaLaDerecha(ByVal Izquierda As Integer) As String
        ' alinea una cadena de texto con un tamaño a la derecha

        Dim i As Integer
        Dim strAlineada As String = ""

        Dim R As Integer = MaximoCaracter - Izquierda

        For i = 0 To R
            strAlineada = strAlineada & " "
        Next

        Return strAlineada
    End Function

    ''' <summary>
    ''' Returns MaximoCaracter + 1 '=' characters (35 at the default width), which matches the width
    ''' that AlineaTextoaLaDerecha pads to.
    ''' </summary>
    Private Function DottedLine() As String
        ' permite una línea continua =====
        Dim i As Integer
        Dim strLinea As String = ""

        For i = 0 To MaximoCaracter
            strLinea = strLinea & "="
        Next

        Return strLinea
    End Function
    Public Function ImpresoraExistente(ByVal impresora As String) As Boolean

        ' Checks the name against each installed printer name with a whole-string comparison, so a
        ' partial name returns False.
        For Each item As String In Drawing.Printing.PrinterSettings.InstalledPrinters

            If impresora = item Then

                Return True

            End If

        Next

        Return False

    End Function
    ''' <summary>
    ''' Print raises PrintPage before it returns, so the font must be created first and disposed
    ''' only after Print. The handlers leave e.HasMorePages false, so every document prints as a
    ''' single page.
    ''' </summary>
    Public Sub ImprimeTicket(ByVal impresora As String, ByVal nBarras As String)

        Me.CodBarrasTicket = nBarras

        FuenteImpresa = New System.Drawing.Font(NombreLetra, TamanoLetra, FontStyle.Regular)
        DocumentoAImprimir.PrinterSettings.PrinterName = impresora
        DocumentoAImprimir.Print()
        FuenteImpresa.Dispose()
    End Sub
    ''' <summary>
    ''' The cash close document draws no barcode, so this call leaves CodBarrasTicket at whatever
    ''' value the last ticket or voucher set.
    ''' </summary>
    Public Sub ImprimeCierreCaja(ByVal impresora As String)
        FuenteImpresa = New System.Drawing.Font(NombreLetra, TamanoLetra, FontStyle.Regular)
        DocumentoAImprimirCierreCaja.PrinterSettings.PrinterName = impresora
        DocumentoAImprimirCierreCaja.Print()
        FuenteImpresa.Dispose()
    End Sub
    Public Sub ImprimeVale(ByVal impresora As String, ByVal nBarras As String)
        Me.CodBarrasTicket = nBarras
        FuenteImpresa = New System.Drawing.Font(NombreLetra, TamanoLetra, FontStyle.Regular)
        DocumentoAImprimirVale.PrinterSettings.PrinterName = impresora
        DocumentoAImprimirVale.Print()
        FuenteImpresa.Dispose()
    End Sub
    ''' <summary>
    ''' Full ticket layout. DibujaTotales sets the margin to 0 and DibujaDetalles sets none, so the
    ''' details are drawn at margin 0.
    ''' </summary>
    Private Sub DocumentoAImprimir_PrintPage(sender As Object, e As PrintPageEventArgs) Handles DocumentoAImprimir.PrintPage
        ' 1- configura para que esté en milímetros
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' 2- Crea un espacio de impresión de forma genérica
        Me.gfx = e.Graphics


        ' The image has to be drawn first, because drawing it sets the imageHeight that every
        ' later Renglon adds.
        Me.DrawImage()  ' dibuja la imagen
        DibujaLaCabecera()
        DibujaLaSubCabecera()
        DibujaElementos()
        DibujaTotales()
        DibujaDetalles()
        DibujarPieDePagina()
        DibujarCodigoBarras()
    End Sub
    Private Sub DocumentoAImprimirCierreCaja_PrintPage(sender As Object, e As PrintPageEventArgs) Handles DocumentoAImprimirCierreCaja.PrintPage
        ' 1- configura para que esté en milímetros
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' 2- Crea un espacio de impresión de forma genérica
        Me.gfx = e.Graphics


        Me.DrawImage()  ' dibuja la imagen
        DibujaLaCabecera()
        DibujaElementos()
        DibujaTotales()
        DibujaDetalles()
    End Sub
    ''' <summary>
    ''' Voucher layout: header, totals, footer and barcode, with no item list or tax details.
    ''' </summary>
    Private Sub DocumentoAImprimirVale_PrintPage(sender As Object, e As PrintPageEventArgs) Handles DocumentoAImprimirVale.PrintPage
        ' 1- configura para que esté en milímetros
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' 2- Crea un espacio de impresión de forma genérica
        Me.gfx = e.Graphics


        Me.DrawImage()  ' dibuja la imagen
        DibujaLaCabecera()
        DibujaTotales()
        DibujarPieDePagina()
        DibujarCodigoBarras()

    End Sub

    ''' <summary>
    ''' Row position = top margin + rows drawn × font line height + image offset. For example, with
    ''' a line height of 4, contador = 5 and imageHeight = 18 it returns 3 + (20 + 18) = 41.
    ''' </summary>
    Private Function Renglon() As Double
        Return MargenSuperior + (contador * FuenteImpresa.GetHeight(gfx) + imageHeight)
    End Function

    Private Sub DrawImage()
        ' dibuja la imagen del ticket en caso de que la hubiera


        If headerImagep IsNot Nothing AndAlso (headerImagep.Width <> 0) Then
            Try
                ' The Point constructor takes integers, so the margin and row are converted to
                ' whole millimetres here.
                gfx.DrawImage(HeaderImage, New Point(MargenIzquierdo, Renglon))

                ' The image height is scaled by 15/58 and rounded, and 3 more is added: a
                ' 116-pixel-tall image gives 116 / 58 × 15 = 30, so imageHeight = 33. Math.Round
                ' uses banker's rounding, so a .5 result rounds to the even neighbour.
                Dim medidaHeight As Double = ((HeaderImage.Height / 58) * 15)

                imageHeight = Math.Round(medidaHeight) + 3
            Catch ex As Exception
            End Try
        End If

    End Sub
    Private Sub DibujaLaCabecera()
        Dim i As Integer
        Dim LongitudCadena As Integer

        ' si hubiera una línea mas larga que el ancho del recibo, entonces, se divide en partes...
        For Each linea As String In LineasDeLaCabeza

            ' A line exactly MaximoCaracter long takes the Else branch and prints whole. Tracing
            ' an 80-character line at width 34: chunks 0–33 and 34–67 are printed in the loop,
            ' which leaves LongitudCadena = 12 and i = 68, and the remainder Substring(68, 12)
            ' becomes the third row.
            If (linea.Length > MaximoCaracter) Then

                i = 0
                LongitudCadena = linea.Length

                While (LongitudCadena > MaximoCaracter)

                    CadenaPorEscribirEnLinea = linea.Substring(i, MaximoCaracter)
                    gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                    contador = contador + 1

                    LongitudCadena = LongitudCadena - MaximoCaracter
                    i = i + MaximoCaracter

                End While

                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea.Substring(i, CadenaPorEscribirEnLinea.Length - i), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1

            Else
                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1
            End If


        Next

        ' A blank row separates the header from the next section.
        DibujaEspacio()

    End Sub
    Private Sub DibujaLaSubCabecera()
        Dim i As Integer
        Dim LongitudCadena As Integer


        ' si hubiera una línea mas larga que el ancho del recibo, entonces, se divide en partes...
        For Each linea As String In LineasDeLaSubCabeza

            ' Same wrapping as the header, with one difference: only lines that fit on one row get
            ' a '=' rule under them, and wrapped lines do not.
            If (linea.Length > MaximoCaracter) Then

                i = 0
                LongitudCadena = linea.Length

                While (LongitudCadena > MaximoCaracter)

                    CadenaPorEscribirEnLinea = linea
                    gfx.DrawString(CadenaPorEscribirEnLinea.Substring(i, MaximoCaracter), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                    contador = contador + 1

                    LongitudCadena = LongitudCadena - MaximoCaracter
                    i = i + MaximoCaracter

                End While

                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea.Substring(i, CadenaPorEscribirEnLinea.Length - i), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1

            Else
                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1

                CadenaPorEscribirEnLinea = DottedLine()
                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

                contador = contador + 1
            End If
        Next

        DibujaEspacio()

    End Sub
    Private Sub DibujaElementos()

        Dim obj As New OrdenarElementos
        Dim product As String
        ' Items are drawn at a 3 mm margin. After the loop the margin becomes 10, which the dotted
        ' rule and the next section inherit.
        MargenIzquierdo = 3

        ' Only these two language values print a column heading. With any other value no heading
        ' is drawn, but contador still advances, which leaves a blank row.
        Select Case Mod_Variables.IdiomaTicket

            Case "ESPAÑOL"

                gfx.DrawString("CANT DESCRIPCION            IMPORTE", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

            Case "DEUTSCHLAND"

                gfx.DrawString("Meng Beschreibun            Betrag", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

        End Select

        contador = contador + 1

        DibujaEspacio()

        ' Quantity, padded price and name are all drawn at the same Renglon, since contador only
        ' advances after the name. In the fixed-width font the leading spaces keep them from
        ' overlapping: the name starts 5 characters in, and the price ends at column
        ' MaximoCaracter + 1.
        For Each product In Elementos

            ' agrego las cantidades
            CadenaPorEscribirEnLinea = obj.ObtenerCantidadDeElementos(product)
            gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

            ' agrego los precios
            CadenaPorEscribirEnLinea = obj.ObtenerPrecioElemento(product)
            CadenaPorEscribirEnLinea = AlineaTextoaLaDerecha(CadenaPorEscribirEnLinea.Length) & CadenaPorEscribirEnLinea
            gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

            ' agrego los nombres
            CadenaPorEscribirEnLinea = obj.ObtenerNombreElemento(product)

            MargenIzquierdo = 3

            ' Names longer than MaximoCaracterDescripcion (22 by default) are cut at that length
            ' so they stay clear of the price column.
            If CadenaPorEscribirEnLinea.Length > MaximoCaracterDescripcion Then
                gfx.DrawString("     " & Left(CadenaPorEscribirEnLinea, MaximoCaracterDescripcion), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
            Else
                gfx.DrawString("     " & CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
            End If


            contador = contador + 1


        Next

        MargenIzquierdo = 10

        DibujaEspacio()

        CadenaPorEscribirEnLinea = DottedLine()
        gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
        contador = contador + 1

        DibujaEspacio()
    End Sub
    Private Sub DibujaDetalles()

        Dim obj As New OrdenarDetalles
        Dim product As String


        ' The Spanish and German headings each use two rows plus a blank row between them. With
        ' any other language value nothing is drawn, and only the single blank advance at 411
        ' remains.
        Select Case Mod_Variables.IdiomaTicket

            Case "ESPAÑOL"

                gfx.DrawString("       IVA INCLUIDO (DETALLE)", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1
                DibujaEspacio()

                gfx.DrawString("       IVA         BASE        CUOTA", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)


            Case "DEUTSCHLAND"

                gfx.DrawString("       MWST. INBEGRIFFEN (DETAIL)", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1
                DibujaEspacio()

                gfx.DrawString("       MWST        Netto      Gebühr", FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

        End Select

        contador = contador + 1

        DibujaEspacio()

        For Each product In Detalles

            ' agrego iva del detalle
            CadenaPorEscribirEnLinea = obj.ObtenerIVADetalle(product)
            ' The padding is MaximoCaracter − length + 1 − 26, so the IVA text ends at column 9 at
            ' the default width: a 2-character rate gets 7 spaces. Space rejects a negative count,
            ' so an IVA text longer than 9 characters at width 34 throws.
            CadenaPorEscribirEnLinea = Space(AlineaTextoaLaDerecha(CadenaPorEscribirEnLinea.Length).Length - 26) & CadenaPorEscribirEnLinea
            gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

            ' agrego precio cuota del elemento 
            CadenaPorEscribirEnLinea = obj.ObtenerCuotaDetalle(product)
            ' The cuota is padded to end at column MaximoCaracter + 1, the same right edge as the
            ' item prices.
            CadenaPorEscribirEnLinea = AlineaTextoaLaDerecha(CadenaPorEscribirEnLinea.Length) & CadenaPorEscribirEnLinea
            gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)

            ' agrego precio base del detalle
            CadenaPorEscribirEnLinea = obj.ObtenerBaseDetalle(product)
            ' The base ends 13 columns before the cuota, at column 22 by default: a 6-character
            ' base gets 34 − 6 + 1 − 13 = 16 spaces. A base longer than 22 characters makes the
            ' Space count negative.
            CadenaPorEscribirEnLinea = Space(AlineaTextoaLaDerecha(CadenaPorEscribirEnLinea.Length).Length - 13) & CadenaPorEscribirEnLinea

            gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
            contador = contador + 1

        Next

        DibujaEspacio()

    End Sub
    Private Sub DibujaTotales()

        Dim obj As New OrdernarTotal
        Dim product As String

        For Each product In Totales


            ' The margin is reset to 0 on every row, so the totals ignore the margin the items
            ' section left behind.
            MargenIzquierdo = 0
            ' agragamos precio
            CadenaPorEscribirEnLinea = obj.ObtenerTotalCantidad(product)
            CadenaPorEscribirEnLinea = AlineaTextoaLaDerecha(CadenaPorEscribirEnLinea.Length) & CadenaPorEscribirEnLinea

            ' comprobamos si es total  a pagar ponemos negrita
            Dim FuenteNegrita As Font
            ' Only a name that reads exactly "TOTAL" after trimming gets the bold font and a
            ' 3-space indent, while other names get 5 spaces. In both cases the amount and the
            ' name share one row.
            If Trim(obj.ObtenerTotalNombre(product)) = "TOTAL" Then


                ' A bold font is created and disposed for each matching row, so FuenteImpresa is
                ' left unchanged for the rows after it.
                FuenteNegrita = New System.Drawing.Font(NombreLetra, TamanoLetra, FontStyle.Bold)
                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)


                'Cantidad
                CadenaPorEscribirEnLinea = "   " & obj.ObtenerTotalNombre(product)

                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteNegrita, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                FuenteNegrita.Dispose()


            Else

                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)


                'Cantidad
                CadenaPorEscribirEnLinea = "     " & obj.ObtenerTotalNombre(product)

                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)


            End If

            contador = contador + 1

        Next

        DibujaEspacio()
    End Sub
    Private Sub DibujarPieDePagina()
        Dim i As Integer
        Dim LongitudCadena As Integer


        ' The footer is drawn at a 5 mm margin and wrapped like the header, then the margin is set
        ' to 10 for the barcode section and any later drawing.
        MargenIzquierdo = 5

        ' si hubiera una línea mas larga que el ancho del recibo, entonces, se divide en partes...
        For Each linea As String In LineasDelPie

            If (linea.Length > MaximoCaracter) Then

                i = 0
                LongitudCadena = linea.Length

                While (LongitudCadena > MaximoCaracter)

                    CadenaPorEscribirEnLinea = linea
                    gfx.DrawString(CadenaPorEscribirEnLinea.Substring(i, MaximoCaracter), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                    contador = contador + 1

                    LongitudCadena = LongitudCadena - MaximoCaracter
                    i = i + MaximoCaracter

                End While

                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea.Substring(i, CadenaPorEscribirEnLinea.Length - i), FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1

            Else
                CadenaPorEscribirEnLinea = linea
                gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
                contador = contador + 1
            End If

        Next

        MargenIzquierdo = 10

        DibujaEspacio()

    End Sub
    Private Sub DibujarCodigoBarras()
        ' The barcode is skipped when the code is empty or Nothing, since VB's string comparison
        ' treats Nothing as equal to "".
        If CodBarrasTicket <> "" Then
            MargenIzquierdo = 2
            Using FuenteBarras As New Font("3 of 9 Barcode", 16)
                ' Code 39 barcode fonts need the data wrapped in '*' start and stop characters to
                ' produce a scannable symbol.
                gfx.DrawString("*" & CodBarrasTicket & "*", FuenteBarras, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
            End Using
            ' The 16-point barcode is taller than a text row, so two row advances are made before
            ' the readable code is printed beneath it.
            DibujaEspacio()
            DibujaEspacio()
            gfx.DrawString("            " & CodBarrasTicket, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
        End If
    End Sub

    ''' <summary>
    ''' Draws only spaces, so its effect is to move the next row down by one line height.
    ''' </summary>
    Private Sub DibujaEspacio()
        CadenaPorEscribirEnLinea = "   "
        gfx.DrawString(CadenaPorEscribirEnLinea, FuenteImpresa, ColorDeLaFuente, MargenIzquierdo, Renglon, New StringFormat)
        contador = contador + 1
    End Sub
End Class


Public Class OrdenarDetalles

    ''' <summary>
    ''' The array holds three '#' characters. Split treats them as a set of single-character
    ''' separators, so a record splits at each '#', the same as in the other helper classes.
    ''' </summary>
    Public delimitador() As Char = CType("###", Char())

    Sub New()
    End Sub

    Public Sub Ordenardetalles(ByVal delimit As Char)

        Dim separador As Char = delimit


    End Sub

    ''' <summary>
    ''' A record with fewer than three '#'-separated fields makes the index lookups here and in the
    ''' two functions below throw IndexOutOfRangeException.
    ''' </summary>
    Public Function ObtenerIVADetalle(ByVal orderItem As String) As String

        Return orderItem.Split(delimitador)(0)

    End Function

    Public Function ObtenerBaseDetalle(ByVal orderItem As String) As String
        ObtenerBaseDetalle = orderItem.Split(delimitador)(1)
    End Function

    Public Function ObtenerCuotaDetalle(ByVal orderItem As String) As String
        ObtenerCuotaDetalle = orderItem.Split(delimitador)(2)
    End Function

    Public Function GenerarDetalle(ByVal IVA As String, ByVal Base As String, ByVal Cuota As String) As String

        ' Joins with delimitador(0), a single '#', so GenerarDetalle("21", "100.00", "21.00")
        ' gives "21#100.00#21.00".
        Return IVA & delimitador(0) & Base & delimitador(0) & Cuota

    End Function


End Class

''' <summary>
''' Un elemento del ticket se guarda como "cantidad#nombre#precio" y se lee por posición.
''' </summary>
Public Class OrdenarElementos

    Public delimitador() As Char = CType("#", Char())

    Public Function ObtenerCantidadDeElementos(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(0)
    End Function

    Public Function ObtenerNombreElemento(ByVal orderItem As String) As String
        ' An extra '#' inside a name shifts the fields: "2#CAFE #1#3.00" reads back the name as
        ' "CAFE " and the price as "1".
        Return orderItem.Split(delimitador)(1)
    End Function

    Public Function ObtenerPrecioElemento(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(2)
    End Function

    Public Function GenerarElemento(ByVal cantidad As String, ByVal elemento As String, ByVal precio As String) As String
        Return cantidad & delimitador(0) & elemento & delimitador(0) & precio
    End Function

End Class

''' <summary>
''' Un total del ticket se guarda como "nombre#importe" y se lee por posición.
''' </summary>
Public Class OrdernarTotal

    Public delimitador() As Char = CType("#", Char())

    Public Function ObtenerTotalNombre(ByVal orderItem As String) As String
        ' DibujaTotales compares this field to "TOTAL" after trimming, so a record such as
        ' "TOTAL#15.00" gets the bold style.
        Return orderItem.Split(delimitador)(0)
    End Function

    Public Function ObtenerTotalCantidad(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(1)
    End Function

    Public Function GenerarTotal(ByVal Nombre As String, ByVal Precio As String) As String
        Return Nombre & delimitador(0) & Precio
    End Function

End Class
