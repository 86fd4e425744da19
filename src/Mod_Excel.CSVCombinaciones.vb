' Two routines export product combinations to semicolon-separated CSV files in a fixed folder.
' Each one queries product rows and skips rows that have no usable combination or no local image.
' For every remaining row it queries that combination's attribute groups and values, then writes
' them into the Attribute and Value columns. Output is split across files named combinaciones01,
' combinaciones02 and so on; a new file starts when the line counter passes LineasCSV, and each
' new file gets the header again. An error shows a message and closes the open writer, and the
' files already written are left in place.
Imports LorroRex.Mod_Variables
Imports LorroRex.Mod_Funciones
Imports LorroRex.Mod_ADO_Utilidades
Imports System.IO

Partial Module Mod_Excel

#Region "PRESTASHOP"


#Region "COMBINACIONES"

    ''' <summary>
    ''' vCat 0 exports every category; any other value filters on PT.categoria. When FotosPorURL is
    ''' true, the image column takes the stored FOTOS value. When it is false, a local jpg named
    ''' after the EAN13 must exist, and the URL is built from DominioTienda.
    ''' </summary>
    Public Sub CrearCSVCombinaciones(vCat As Integer, FotosPorURL As Boolean)
        On Error GoTo Err_

        ImportarDatos.Cursor = Cursors.WaitCursor

        ' Counts data lines in the current file only; the header is not counted.
        Dim ContFichCSV As Integer = 0
        ' The name must end in two digits, because the rollover step parses the last two
        ' characters as an integer.
        Dim NFichCSV As String = "combinaciones01"
        ' StreamWriter with only a path overwrites any existing file of the same name.
        Dim DatosCSV As StreamWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NFichCSV & ".csv")
        ' The header has 18 columns, and Reference appears twice. Each data line below must keep
        ' exactly 18 fields, in this order.
        Dim Primeralinea As String = "Product ID;Reference;Attribute;Value;Supplier reference;Reference;EAN13;UPC;Wholesale price;Impact on price;Ecotax;Quantity;" _
            & "Minimal quantity;Impact on weight;Default;Combination available date;Image position;Image URL"
        DatosCSV.WriteLine(Primeralinea)

        Dim DatosTablas As DataSet
        If vCat = 0 Then
            ' The LEFT JOIN to the attributes table keeps shop rows that have no attribute record;
            ' ID_COMBI is then null and the row is skipped below. Only rows with positive stock
            ' and a prestashop flag of 1 are kept.
            DatosTablas = DATOS_TABLA("SELECT PT.id AS ID, PT.ean13 AS EAN13, PT.cantidad AS CANTIDAD, P.referencia AS REF, P.prestashop AS ES_PRESTA, " _
                                      & "ATTR.id_combinacion AS ID_COMBI, P.fotos AS FOTOS FROM tpv_productos_tienda PT LEFT JOIN tpv_productos P ON PT.id = P.id LEFT JOIN tpv_productos_atributos ATTR ON PT.ean13 = ATTR.ean13 " _
                                      & "WHERE PT.cantidad> 0 AND P.prestashop= 1 ORDER BY PT.id")
        Else
            DatosTablas = DATOS_TABLA("SELECT PT.id AS ID, PT.ean13 AS EAN13, PT.cantidad AS CANTIDAD, P.referencia AS REF, P.prestashop AS ES_PRESTA, " _
                                     & "ATTR.id_combinacion AS ID_COMBI, P.fotos AS FOTOS FROM tpv_productos_tienda PT LEFT JOIN tpv_productos P ON PT.id = P.id LEFT JOIN tpv_productos_atributos ATTR ON PT.ean13 = ATTR.ean13 " _
                                      & "WHERE PT.categoria= " & vCat & " AND PT.cantidad> 0 AND P.prestashop= 1 ORDER BY PT.id")
        End If

        ' With no rows, the output is a file holding only the header.
        If DatosTablas.Tables(0).Rows.Count > 0 Then

            Dim Fotos As String
            Dim DatoAttr As String
            Dim DatoAttrN As String
            Dim Datos1 As Object
            Dim Datos2 As Object
            For Each Datos1 In DatosTablas.Tables(0).Rows
                If Not FotosPorURL Then
                    ' Dir returns an empty string when no file matches, so a product without a
                    ' local image is skipped.
                    If Dir("C:\EvvoLin\LorroRex\Imagenes\" & Datos1("EAN13") & ".jpg") = "" Then
                        GoTo NextDatos1
                    End If
                End If
                If IsDBNull(Datos1("ID_COMBI")) Then GoTo NextDatos1
                DatoAttr = ""
                DatoAttrN = ""
                Dim DatosTablas_2 As DataSet
                ' Runs one query per product row. The ordering by group id keeps the Attribute and
                ' Value lists in the same group order.
                DatosTablas_2 = DATOS_TABLA("SELECT PC.id_atributo AS ID_ATR, PC.id_gatributo AS ID_GATR, ATR.nombre AS N_ATR, ATRG.nombre AS N_GATR " _
                                & "FROM tpv_productos_combinacion PC INNER JOIN tpv_atributos ATR ON PC.id_atributo = ATR.id " _
                                & "INNER JOIN tpv_atributos_grupos ATRG ON PC.id_gatributo = ATRG.id " _
                                & "WHERE PC.id_combinacion= " & Datos1("ID_COMBI") & " ORDER BY PC.id_gatributo")
                ' A combination with no attribute rows writes no line.
                If DatosTablas_2.Tables(0).Rows.Count > 0 Then
                    For Each Datos2 In DatosTablas_2.Tables(0).Rows
                        ' Example: groups Color and Talla with values Rojo and M give
                        ' "Color:select:1,Talla:select:1" and "Rojo:1,M:1" once the trailing
                        ' commas are removed.
                        DatoAttr = DatoAttr & Datos2("N_GATR") & ":select:1,"
                        DatoAttrN = DatoAttrN & Datos2("N_ATR") & ":1,"
                    Next
                    ' The row-count check guarantees at least one trailing comma, so removing one
                    ' character never empties a valid entry.
                    DatoAttr = Left(DatoAttr, Len(DatoAttr) - 1)
                    DatoAttrN = Left(DatoAttrN, Len(DatoAttrN) - 1)
                    If FotosPorURL Then
                        Fotos = Datos1("FOTOS")
                    Else
                        Fotos = DominioTienda & "/imagenes/" & Datos1("EAN13") & ".jpg"
                    End If
                    ' Supplier reference and the second Reference stay empty here, and Minimal
                    ' quantity is always 1.
                    Dim Linea As String = Datos1("ID") & ";" & Datos1("REF") & ";" & DatoAttr & ";" & DatoAttrN & ";" & "" & ";" & "" & ";" & Datos1("EAN13") & ";" & "" & ";" _
                                        & "" & ";" & "" & ";" & "" & ";" & Datos1("CANTIDAD") & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Fotos
                    DatosCSV.WriteLine(Linea)
                    ContFichCSV = ContFichCSV + 1
                    ' The rollover runs after the line that pushes the counter past LineasCSV.
                    ' With LineasCSV at 500, the file closes after its 501st data line. The name
                    ' then becomes combinaciones02, with the number zero-padded to two digits by
                    ' "#00".
                    If ContFichCSV > LineasCSV Then
                        DatosCSV.Close()
                        DatosCSV = Nothing
                        NFichCSV = Left(NFichCSV, Len(NFichCSV) - 2) & Format((Integer.Parse(Right(NFichCSV, 2)) + 1), "#00")
                        DatosCSV = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NFichCSV & ".csv")
                        DatosCSV.WriteLine(Primeralinea)
                        ContFichCSV = 0
                    End If
                End If

NextDatos1:
            Next

        End If

        ' The normal path restores the cursor and closes the last file, even when it holds only
        ' the header.
        ImportarDatos.Cursor = Cursors.Default
        DatosCSV.Close()
        DatosCSV = Nothing
        Exit Sub

Err_:
        ' Any error stops the whole export, and the files written so far are kept.
        MsgBox(Err.Description & " " & Err.Number)
        ' The writer can be Nothing if the error happened while a new file was being opened, so
        ' the close is guarded.
        If DatosCSV IsNot Nothing Then DatosCSV.Close()
        DatosCSV = Nothing

        ImportarDatos.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Exports only products listed in tpv_csv. When Albaranes is true, quantities come from
    ''' delivery notes instead of shop stock. FotosURL chooses between FOTO_URL and a required local
    ''' jpg.
    ''' </summary>
    Public Sub CrearCSVCombinacionesPersonalizadas(FlagInexistentes As Boolean, FotosURL As Boolean, Albaranes As Boolean)
        On Error GoTo Err_

        ImportarDatos.Cursor = Cursors.WaitCursor

        Dim ContFichCSV As Integer = 0
        Dim NFichCSV As String = "combinaciones01"
        Dim DatosCSV As StreamWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NFichCSV & ".csv")
        Dim Primeralinea As String = "Product ID;Reference;Attribute;Value;Supplier reference;Reference;EAN13;UPC;Wholesale price;Impact on price;Ecotax;Quantity;" _
            & "Minimal quantity;Impact on weight;Default;Combination available date;Image position;Image URL"
        DatosCSV.WriteLine(Primeralinea)

        Dim DatosTablas As DataSet
        If Not Albaranes Then
            ' EAN13 is taken from the attributes table, so it is null for products with no
            ' attribute record; those rows are skipped below.
            DatosTablas = DATOS_TABLA("SELECT PT.id AS ID, PT.cantidad AS CANTIDAD, P.referencia AS REF, ATTR.id_combinacion AS ID_COMBI, " _
                                      & "ATTR.ean13 AS EAN13 FROM tpv_productos_tienda PT INNER JOIN tpv_csv CSV ON PT.id = CSV.id " _
                                      & "LEFT JOIN tpv_productos_atributos ATTR ON PT.ean13 = ATTR.ean13 LEFT JOIN tpv_productos P ON PT.id = P.id " _
                                      & "ORDER BY PT.id")
        Else
            ' The inner join to tpv_albaranes on ean13 yields one row per matching delivery-note
            ' record. CSV.albaran supplies the note used for the stock lookup.
            DatosTablas = DATOS_TABLA("SELECT PT.id AS ID, ALB.cantidad AS CANTIDAD, P.referencia AS REF, ATTR.id_combinacion AS ID_COMBI, " _
                                      & "ATTR.ean13 AS EAN13, CSV.albaran AS ALBN FROM tpv_productos_tienda PT INNER JOIN tpv_csv CSV ON PT.id = CSV.id " _
                                      & "INNER JOIN tpv_albaranes ALB ON PT.ean13 = ALB.ean13 LEFT JOIN tpv_productos_atributos ATTR ON PT.ean13 = ATTR.ean13 " _
                                      & "LEFT JOIN tpv_productos P ON PT.id = P.id ORDER BY PT.id")
        End If

        If DatosTablas.Tables(0).Rows.Count > 0 Then

            Dim Fotos As String
            Dim DatoAttr As String
            Dim DatoAttrN As String
            Dim Datos1 As Object
            Dim Datos2 As Object
            Dim CantidadCSV As String
            Dim StockTotal As String
            For Each Datos1 In DatosTablas.Tables(0).Rows
                ' A null EAN13 here means the row has no combination.
                If IsDBNull(Datos1("EAN13")) Then GoTo NextDatos1
                If Not FotosURL Then
                    If Dir("C:\EvvoLin\LorroRex\Imagenes\" & Datos1("EAN13") & ".jpg") = "" Then
                        GoTo NextDatos1
                    End If
                End If
                ' In delivery-note mode, the quantity for that note is both written and used as
                ' the stock check. Otherwise, STOCK_TOTAL decides whether the row is exported, but
                ' the shop row's own quantity is written.
                If Albaranes Then
                    CantidadCSV = STOCK_ALBARAN(Datos1("EAN13"), Datos1("ALBN"))
                    StockTotal = CantidadCSV
                Else
                    StockTotal = STOCK_TOTAL(Datos1("EAN13"))
                    CantidadCSV = Datos1("CANTIDAD")
                End If
                ' Rows whose stock comes out at zero or below are not exported.
                If StockTotal <= 0 Then GoTo NextDatos1
                DatoAttr = ""
                DatoAttrN = ""
                Dim DatosTablas_2 As DataSet
                ' The same attribute query and ordering as the first routine, so the Attribute and
                ' Value lists stay aligned.
                DatosTablas_2 = DATOS_TABLA("SELECT PC.id_atributo AS ID_ATR, PC.id_gatributo AS ID_GATR, ATR.nombre AS N_ATR, ATRG.nombre AS N_GATR " _
                                & "FROM tpv_productos_combinacion PC INNER JOIN tpv_atributos ATR ON PC.id_atributo = ATR.id " _
                                & "INNER JOIN tpv_atributos_grupos ATRG ON PC.id_gatributo = ATRG.id " _
                                & "WHERE PC.id_combinacion= " & Datos1("ID_COMBI") & " ORDER BY PC.id_gatributo")
                If DatosTablas_2.Tables(0).Rows.Count > 0 Then
                    For Each Datos2 In DatosTablas_2.Tables(0).Rows
                        DatoAttr = DatoAttr & Datos2("N_GATR") & ":select:1,"
                        DatoAttrN = DatoAttrN & Datos2("N_ATR") & ":1,"
                    Next
                    DatoAttr = Left(DatoAttr, Len(DatoAttr) - 1)
                    DatoAttrN = Left(DatoAttrN, Len(DatoAttrN) - 1)
                    If FotosURL Then
                        ' The image URL is looked up by product ID rather than read from the row.
                        Fotos = FOTO_URL(Datos1("ID"))
                    Else
                        Fotos = DominioTienda & "/imagenes/" & Datos1("EAN13") & ".jpg"
                    End If
                    ' The EAN13 fills both the second Reference column and the EAN13 column;
                    ' Supplier reference stays empty.
                    Dim Linea As String = Datos1("ID") & ";" & Datos1("REF") & ";" & DatoAttr & ";" & DatoAttrN & ";" & "" & ";" & Datos1("EAN13") & ";" & Datos1("EAN13") & ";" & "" & ";" _
                                        & "" & ";" & "" & ";" & "" & ";" & CantidadCSV & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Fotos
                    DatosCSV.WriteLine(Linea)
                    ContFichCSV = ContFichCSV + 1
                    ' Same rollover rule as the first routine: a file holds LineasCSV + 1 data
                    ' lines before the next numbered file starts.
                    If ContFichCSV > LineasCSV Then
                        DatosCSV.Close()
                        DatosCSV = Nothing
                        NFichCSV = Left(NFichCSV, Len(NFichCSV) - 2) & Format((Integer.Parse(Right(NFichCSV, 2)) + 1), "#00")
                        DatosCSV = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NFichCSV & ".csv")
                        DatosCSV.WriteLine(Primeralinea)
                        ContFichCSV = 0
                    End If
                End If

NextDatos1:
            Next

        End If

        ImportarDatos.Cursor = Cursors.Default
        DatosCSV.Close()
        DatosCSV = Nothing
        Exit Sub

Err_:
        ' Any error ends the export; the files written so far are kept, and the current one is
        ' closed.
        MsgBox(Err.Description & " " & Err.Number)
        If DatosCSV IsNot Nothing Then DatosCSV.Close()
        DatosCSV = Nothing

        ImportarDatos.Cursor = Cursors.Default

    End Sub


#End Region


#End Region

End Module
