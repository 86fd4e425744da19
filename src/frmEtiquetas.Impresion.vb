' Prints labels from the rows of ListView2 in a grid of NFilas by NColumnas per page, and saves
' the current sheet layout as a row in tpv_etiquetas. btnAceptar_Click switches the default
' printer around a call to Imprimir. Imprimir builds the shared fonts, resets the row cursor
' ItemLvActual and attaches one of four PrintPage handlers chosen by TipoEtiquetas. Each handler
' places labels in millimetres, using the margin and spacing controls, and moves ItemLvActual
' forward. It asks for another page only while rows remain. seleccionarImpresora stores the
' printer the user picks in prtSettings.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class frmEtiquetas
    Inherits System.Windows.Forms.Form

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        Dim PrinterName As String


        ' A TipoEtiquetas of 0 means no label type has been chosen, so nothing is printed and no
        ' printer setting is touched.
        If TipoEtiquetas = 0 Then
            MessageBox.Show("Seleccione tipo de etiqueta", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The font size and the current printer name are saved in form fields before printing.
        ' Imprimir reads FuentePredeterminada, and the Finally block restores the default printer
        ' from ImpresoraPredeterminada.
        FuentePredeterminada = Me.FuenteTamanyo.IntegerValue
        ImpresoraPredeterminada = Me.ConfImpresion.PrinterName

        'Deberíamos cambiar la impresora predeterminada, utilizando la funcion SetDefaultPrinter.
        'Para seleccionar una impresora ficticia, utilizamos Microsoft XPS present Writer ó 
        'Microsoft Office Document Image Writer que lo selecciona por defecto:

        'Impresora fictícia
        PrinterName = "Microsoft XPS Document Writer"

        'Establecemos la impresora predeterminada a la fictícia.
        SetDefaultPrinter(PrinterName)

        ' Because of the Finally block, the saved printer is set back as the default even when
        ' Imprimir throws.
        Try
            'Imprimimos mediante la impresora fictícia.
            Call Imprimir(False)
        Finally
            'Una vez ha imprimido, volvemos a poner como impresora postedeterminada la inicial.
            SetDefaultPrinter(Me.ImpresoraPredeterminada)
        End Try

    End Sub

    Friend Sub Imprimir(ByVal vPreimpresion As Boolean)
        ' With no rows there is nothing to print. Returning here also avoids indexing Items(0) in
        ' the page handlers.
        If Me.ListView2.Items.Count = 0 Then Exit Sub
        ' The fonts live in form fields so the PrintPage handlers can use them. All sizes are
        ' derived from one value: with FuentePredeterminada = 10, prtFont1 is 8 and prtFont3 is
        ' 12. A value of 2 or less gives prtFont1 a size the Font constructor rejects.
        prtFont = New Font("Arial", FuentePredeterminada, FontStyle.Bold)
        prtFont1 = New Font("Arial", FuentePredeterminada - 2)
        prtFont2 = New Font("Arial", FuentePredeterminada, FontStyle.Bold)
        prtFont3 = New Font("Arial", FuentePredeterminada + 2, FontStyle.Bold)
        prtFontEan = New Font("C39HrP24DhTt", Me.FuenteCodBarras.IntegerValue, FontStyle.Regular)
        prtFontPVP = New Font("Arial", 22, FontStyle.Bold)
        prtFontDTO = New Font("Arial", 12, FontStyle.Strikeout)
        ' ItemLvActual is the shared cursor into ListView2. It carries over between PrintPage
        ' calls of one job, so it must start at 0 for every print run.
        ItemLvActual = 0

        'INSTANCIAMOS EL PrinterSettings CON LAS PROPIEDADES DE LA IMPRESORA SELECCIONADA
        prtSettings = New PrinterSettings

        If prtSettings Is Nothing Then
            prtSettings = New PrinterSettings
        End If

        ' prtDoc is created again on every call, so the label type, header and description choice
        ' are taken anew each time.
        If prtDoc IsNot Nothing Then prtDoc.Dispose()
        prtDoc = Nothing
        If prtDoc Is Nothing Then
            prtDoc = New PrintDocument
            ' Exactly one PrintPage handler is attached for types 1 to 4. Any other value attaches
            ' none.
            Select Case Me.TipoEtiquetas

                Case 1
                    ' InputBox returns an empty string on Cancel, so the header is then printed
                    ' blank. CabeceraTienda is only the suggested default.
                    Capsalera = InputBox("Introduzca cabecera etiquetas: ", "Etiquetas", CabeceraTienda)
                    If MessageBox.Show("¿Desea imprimir la descripción del producto en la etiqueta?", "Añadir descripción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Me.FlagDescrip = True
                    Else
                        Me.FlagDescrip = False
                    End If
                    ' Type 1 prints a header, reference, optional description and price.
                    ' FlagDescrip holds the answer given just above so that prt_PrintPage can read
                    ' it.
                    AddHandler prtDoc.PrintPage, New PrintPageEventHandler(AddressOf Me.prt_PrintPage)
                Case 2
                    AddHandler prtDoc.PrintPage, New PrintPageEventHandler(AddressOf Me.prt_PrintPage2)
                Case 3
                    AddHandler prtDoc.PrintPage, New PrintPageEventHandler(AddressOf Me.prt_PrintPage3)
                Case 4
                    AddHandler prtDoc.PrintPage, New PrintPageEventHandler(AddressOf Me.prt_PrintPage4)
            End Select

        End If

        ' The document takes whatever prtSettings holds at this point. Print then raises PrintPage
        ' once per page until a handler leaves HasMorePages False.
        prtDoc.PrinterSettings = prtSettings 'Seleccionamos como impresora actual la que ha sido seleccionada
        prtDoc.Print() 'Ejecutamos el evento PrintPage, que crea las líneas a imprimir y las manda a la impresora
    End Sub
    ''' <summary>
    ''' Each call fills one page, row by row, left to right, starting at ItemLvActual. The later
    ''' handlers share this same loop and exit logic.
    ''' </summary>
    Private Sub prt_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'impresion cabecera, referencia y precio
        Dim MargenSuperior As Single
        Dim MargenIzquierdo As Single
        Dim prtlistvaitem As ListViewItem
        Dim Columna As Integer, Fila As Integer
        Dim TextoDescrip As String
        Dim Fuente As Font, Fuente1 As Font, Fuente2 As Font

        MargenSuperior = Me.m_superior.DecimalValue
        MargenIzquierdo = Me.m_izquierdo.DecimalValue
        ' Once PageUnit is set to millimetres, the margins, label sizes and the fixed offsets
        ' below are all read as millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Fuente = Me.prtFont
        Fuente1 = Me.prtFont1
        Fuente2 = Me.prtFont2

        For Fila = 1 To Me.NFilas.IntegerValue
            For Columna = 1 To Me.NColumnas.IntegerValue
                ' The item comes from the shared cursor, not from the loop counters, so a new page
                ' continues where the previous one stopped.
                prtlistvaitem = Me.ListView2.Items(ItemLvActual)
                Dim pos1 As Double
                Dim pos2 As Double
                ' Each label's offset is its index times the label size plus the gap. For example,
                ' with a width of 70 and a gap of 2, column 3 starts 144 mm right of
                ' MargenIzquierdo.
                pos1 = (Columna - 1) * (Me.ancho_etiqueta.DecimalValue + Me.m_Eti_Ancho.DecimalValue)
                pos2 = (Fila - 1) * (Me.alto_etiqueta.DecimalValue + Me.m_Eti_Alto.DecimalValue)
                ' The lines are stacked at fixed offsets inside the label: the header at 0, the
                ' reference at +4, the description at +8 and the price at +12.
                e.Graphics.DrawString(Me.Capsalera, Fuente, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2)
                e.Graphics.DrawString("Ref.: " & prtlistvaitem.SubItems(4).Text, Fuente1, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 4)
                e.Graphics.DrawString("PVP: " & prtlistvaitem.SubItems(3).Text, Fuente2, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 12)
                If Me.FlagDescrip = True Then
                    TextoDescrip = prtlistvaitem.SubItems(1).Text
                    ' The description is cut to its first 20 characters. A 25-character text keeps
                    ' only characters 1 to 20.
                    If Len(TextoDescrip) > 20 Then
                        TextoDescrip = Microsoft.VisualBasic.Left(TextoDescrip, 20)
                    End If
                    e.Graphics.DrawString(TextoDescrip, Fuente1, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 8)
                End If
                ' Leaving after the last row, without setting HasMorePages, ends the job. With 5
                ' rows on a 2 by 2 sheet, page 1 prints rows 0 to 3 and ends with the cursor at 4.
                ' Page 2 prints row 4 and stops here.
                If Me.ItemLvActual >= Me.ListView2.Items.Count - 1 Then Exit Sub
                Me.ItemLvActual += 1
            Next Columna
            If Me.ItemLvActual >= Me.ListView2.Items.Count Then Exit Sub
        Next Fila
        ' This point is reached only when a full page was printed and rows remain. The next
        ' PrintPage call then resumes at ItemLvActual.
        e.HasMorePages = True
    End Sub

    ''' <summary>
    ''' Barcode labels: SubItems 1 and 2 sit beneath the barcode, the formatted price is pushed 25
    ''' mm to the right, and the reference goes at the bottom left.
    ''' </summary>
    Private Sub prt_PrintPage2(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'impresion Codigo de barras
        Dim MargenSuperior As Single
        Dim MargenIzquierdo As Single
        Dim prtlistvaitem As ListViewItem
        Dim Columna As Integer, Fila As Integer
        Dim Fuente As Font, Fuente1 As Font, Fuente2 As Font, Fuente3 As Font, FuenteEan As Font

        MargenSuperior = Me.m_superior.DecimalValue
        MargenIzquierdo = Me.m_izquierdo.DecimalValue

        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Fuente = Me.prtFont
        Fuente1 = Me.prtFont1
        Fuente2 = Me.prtFont2
        Fuente3 = Me.prtFont3
        FuenteEan = Me.prtFontEan
        For Fila = 1 To Me.NFilas.IntegerValue
            For Columna = 1 To Me.NColumnas.IntegerValue
                prtlistvaitem = Me.ListView2.Items(ItemLvActual)
                Dim pos1 As Double
                Dim pos2 As Double
                pos1 = (Columna - 1) * (Me.ancho_etiqueta.DecimalValue + Me.m_Eti_Ancho.DecimalValue)
                pos2 = (Fila - 1) * (Me.alto_etiqueta.DecimalValue + Me.m_Eti_Alto.DecimalValue)
                ' The item text is drawn between asterisks in prtFontEan. That font's size comes
                ' from FuenteCodBarras.
                e.Graphics.DrawString("*" & prtlistvaitem.Text & "*", FuenteEan, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2)
                e.Graphics.DrawString(prtlistvaitem.SubItems(1).Text, Fuente2, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 9)
                e.Graphics.DrawString(prtlistvaitem.SubItems(2).Text, Fuente2, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 13)

                ' CDbl parses the price text using the current culture, and it throws if the text
                ' is not numeric. The value is then formatted with Formato2 and followed by the
                ' euro sign.
                e.Graphics.DrawString(Format(CDbl(prtlistvaitem.SubItems(3).Text), Formato2) & " €", Fuente3, Brushes.Black, MargenIzquierdo + pos1 + 25, MargenSuperior + pos2 + 17)
                e.Graphics.DrawString("Ref.: " & prtlistvaitem.SubItems(4).Text, Fuente1, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 18)

                If Me.ItemLvActual >= Me.ListView2.Items.Count - 1 Then Exit Sub
                Me.ItemLvActual += 1

            Next Columna
            If Me.ItemLvActual >= Me.ListView2.Items.Count Then Exit Sub
        Next Fila
        e.HasMorePages = True
    End Sub

    ''' <summary>
    ''' Price-only labels: SubItems(3) is drawn in the 22-point bold font, 6 mm below the top of
    ''' each label.
    ''' </summary>
    Private Sub prt_PrintPage3(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim MargenSuperior As Single
        Dim MargenIzquierdo As Single
        Dim prtlistvaitem As ListViewItem
        Dim Columna As Integer, Fila As Integer
        Dim FuentePVP As Font

        MargenSuperior = Me.m_superior.DecimalValue
        MargenIzquierdo = Me.m_izquierdo.DecimalValue

        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        FuentePVP = Me.prtFontPVP
        For Fila = 1 To Me.NFilas.IntegerValue
            For Columna = 1 To Me.NColumnas.IntegerValue
                prtlistvaitem = Me.ListView2.Items(ItemLvActual)
                Dim pos1 As Double
                Dim pos2 As Double
                pos1 = (Columna - 1) * (Me.ancho_etiqueta.DecimalValue + Me.m_Eti_Ancho.DecimalValue)
                pos2 = (Fila - 1) * (Me.alto_etiqueta.DecimalValue + Me.m_Eti_Alto.DecimalValue)

                e.Graphics.DrawString(prtlistvaitem.SubItems(3).Text, FuentePVP, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 6)

                If Me.ItemLvActual >= Me.ListView2.Items.Count - 1 Then Exit Sub
                Me.ItemLvActual += 1
            Next Columna
            If Me.ItemLvActual >= Me.ListView2.Items.Count Then Exit Sub
        Next Fila
        e.HasMorePages = True

    End Sub

    ''' <summary>
    ''' Two-price labels: SubItems(5) is drawn large at +5 mm. SubItems(3) is drawn below it at +14
    ''' mm, indented 5 mm, in the 12-point strikeout font.
    ''' </summary>
    Private Sub prt_PrintPage4(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim MargenSuperior As Single
        Dim MargenIzquierdo As Single
        Dim prtlistvaitem As ListViewItem
        Dim Columna As Integer, Fila As Integer
        Dim FuentePVP As Font, FuenteDTO As Font

        MargenSuperior = Me.m_superior.DecimalValue
        MargenIzquierdo = Me.m_izquierdo.DecimalValue

        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        FuentePVP = Me.prtFontPVP
        FuenteDTO = Me.prtFontDTO
        For Fila = 1 To Me.NFilas.IntegerValue
            For Columna = 1 To Me.NColumnas.IntegerValue

                prtlistvaitem = Me.ListView2.Items(ItemLvActual)
                Dim pos1 As Double
                Dim pos2 As Double
                pos1 = (Columna - 1) * (Me.ancho_etiqueta.DecimalValue + Me.m_Eti_Ancho.DecimalValue)
                pos2 = (Fila - 1) * (Me.alto_etiqueta.DecimalValue + Me.m_Eti_Alto.DecimalValue)

                e.Graphics.DrawString(prtlistvaitem.SubItems(5).Text, FuentePVP, Brushes.Black, MargenIzquierdo + pos1, MargenSuperior + pos2 + 5)

                e.Graphics.DrawString(prtlistvaitem.SubItems(3).Text, FuenteDTO, Brushes.Black, MargenIzquierdo + pos1 + 5, MargenSuperior + pos2 + 14)


                If Me.ItemLvActual >= Me.ListView2.Items.Count - 1 Then Exit Sub
                Me.ItemLvActual += 1
            Next Columna
            If Me.ItemLvActual >= Me.ListView2.Items.Count Then Exit Sub
        Next Fila
        e.HasMorePages = True

    End Sub
    'la seleccion guardara en prtSettings la impresora seleccionada, necesario para ser usado mas abajo
    Friend Function seleccionarImpresora() As Boolean
        ' The dialog edits prtSettings itself, so the page range is set on that object before it
        ' is assigned to the dialog.
        Dim dialogoImpresora As New PrintDialog

        'INSTANCIAMOS prtSettings PARA DISPONER DE SU PROPIEDAD PrinterName
        If prtSettings Is Nothing Then
            prtSettings = New PrinterSettings
        End If

        With dialogoImpresora
            .AllowPrintToFile = False       'NO PERMITIMOS IMPRIMIR A ARCHIVO 
            .AllowSelection = False         'NO PERMITIMOS IMPRIMIR SOLO LA SELECCIÓN
            .AllowSomePages = True          'PERMITIMOS SELECCIÓN DE PÁGINAS
            ' The allowed page range is 1 to 99, and the whole range is preselected.
            prtSettings.MinimumPage = 1     'PÁGINA MÍNIMA 
            prtSettings.MaximumPage = 99    'PÁGINA MÁXIMA 
            prtSettings.FromPage = 1
            prtSettings.ToPage = 99
            .PrintToFile = False
            .ShowHelp = False               'NO MOSTRAR AYUDA
            .ShowNetwork = True             'PERMITIMOS SELECCIONAR IMPRESORAS DE RED
            .PrinterSettings = prtSettings  'CARGAMOS LA PROPIEDAD PrinterSettings CON LAS PROPIEDADES DEL PrinterSettings DE LA IMPRESORA
        End With

        'ABRIMOS EL CUADRO DE DIALOGO PARA SELECCIONAR IMPRESORA. 
        'SI SELECCIONAMOS ALGUNA IMPRESORA CARGAMOS SUS PROPIEDADES EN prtSettings, SI NO RETORNAMOS FALSE
        If dialogoImpresora.ShowDialog() = Windows.Forms.DialogResult.OK Then
            prtSettings = dialogoImpresora.PrinterSettings  'CARGAMOS LAS PROPIEDADES DEL PrinterSettings CON LAS PROPIEDADES DE LA IMPRESORA 
        Else
            'RETORNAMOS FALSE DE LA FUNCIÓN SI NO SE HA SELECCIONADO NINGUNA IMPRESORA
            Return False
        End If

        'ESTABLECEMOS dialogoImpresora COMO NOTHING
        dialogoImpresora = Nothing

        'RETORNAMOS TRUE DE LA FUNCIÓN PARA CONTINUAR YA QUE SE DISPONE DE UNA IMPRESORA SELECCIONADA EN prtSettings
        Return True
    End Function

    ''' <summary>
    ''' Saves the current layout under a name the user types. The margins, label size, grid and both
    ''' font sizes are stored as one row.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim RefEtiqueta As String

        ' The suggested name includes the number of labels per sheet. For 8 rows and 3 columns it
        ' reads "Hoja de 24 etiquetas".
        RefEtiqueta = InputBox("Introduzca referencia o descripción:", "Referencia", "Hoja de " & Me.NFilas.IntegerValue * Me.NColumnas.IntegerValue & " etiquetas")
        ' An empty or whitespace-only name, which includes Cancel, saves nothing.
        If Trim(RefEtiqueta) = "" Then Exit Sub

        Call COMPROBAR_CONEXION()
        ' Only the name goes in through the single ? placeholder. The numeric fields are joined
        ' into the text after passing through MySqlNumero, and the integers are added as they are.
        dbCommand.CommandText = "INSERT INTO tpv_etiquetas SET nombre=?,ancho=" & MySqlNumero(Me.ancho_etiqueta.DecimalValue) & _
                                                            ",alto=" & MySqlNumero(Me.alto_etiqueta.DecimalValue) & _
                                                            ",filas=" & Me.NFilas.IntegerValue & _
                                                            ",columnas=" & Me.NColumnas.IntegerValue & _
                                                            ",m_superior=" & MySqlNumero(Me.m_superior.DecimalValue) & _
                                                            ",m_izquierdo=" & MySqlNumero(Me.m_izquierdo.DecimalValue) & _
                                                            ",m_inferior=" & MySqlNumero(Me.m_inferior.DecimalValue) & _
                                                            ",m_etiqueta_alto=" & MySqlNumero(Me.m_Eti_Alto.DecimalValue) & _
                                                            ",m_etiqueta_ancho=" & MySqlNumero(Me.m_Eti_Ancho.DecimalValue) & _
                                                            ",fuente=" & Me.FuenteTamanyo.IntegerValue & _
                                                            ",fuentebarras=" & Me.FuenteCodBarras.IntegerValue
        ' Parameters are cleared before the value is added and again in Finally. This way, neither
        ' leftovers from an earlier command nor this value remain on the shared dbCommand, even if
        ' the insert fails.
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("nombre", RefEtiqueta)
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try

        ' Cargar_Referencias runs only after a successful insert, because an exception leaves the
        ' method through the Finally block.
        Call Cargar_Referencias()
    End Sub
End Class
