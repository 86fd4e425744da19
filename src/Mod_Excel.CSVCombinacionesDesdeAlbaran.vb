' Builds semicolon-separated CSV files of product combinations, one row per variant, listing its
' attribute groups and values with stock and an image location. CrearCSVCombinacionesDesdeAlbaran
' takes the variants of one delivery note from a single joined query, while
' CrearCSVCombinaciones_NO walks the whole attribute table and looks up names and references
' through helper calls. Both run one extra query per variant for its attribute pairs and skip
' variants without attributes. Both start a new numbered file once the row counter passes
' LineasCSV. Both set a wait cursor on ImportarDatos and restore it on the normal and the error
' paths.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Module Mod_Excel


    Public Sub CrearCSVCombinacionesDesdeAlbaran(ByVal vAlb As String, ByVal FotosPorURL As Boolean)

        ' Any runtime error jumps to L0, which shows the error, closes whichever writer is open
        ' and resets the cursor.
        On Error GoTo L0

        ImportarDatos.Cursor = Cursors.WaitCursor

        Dim vL, vLinea As String
        Dim I As Integer = 0
        Dim RutaFoto As String
        Dim DSVariantes, DSGAtributos As DataSet

        Dim NombreFichero As String = "combinaciones01"
        ' The name must end in two digits, because the rollover below parses its last two
        ' characters to number the next file. An existing file with the same name is overwritten.
        Dim streamwriter As StreamWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv")

        vL = "Product ID;Reference;Attribute;Value;Supplier reference;Reference;EAN13;UPC;Wholesale price;Impact on price;Ecotax;Quantity;Minimal quantity;Impact on weight;Default;Combination available date;Image position;Image URL"

        streamwriter.WriteLine(vL)

        ' The WHERE test on PT.cantidad drops the rows the RIGHT JOIN adds for unmatched note
        ' lines. Ordering by PT.id keeps each product's variants together. A Nothing note number
        ' becomes an empty string before escaping.
        DSVariantes = DATOS_TABLA("SELECT PT.id AS ID, PT.ean13 AS EAN13, PT.cantidad AS CANTIDAD, P.referencia AS REF, P.prestashop AS ES_PRESTA, ATTR.id_combinacion AS ID_COMBI, P.fotos AS FOTOS FROM tpv_productos_tienda PT RIGHT JOIN tpv_albaranes ALB ON PT.ean13 = ALB.ean13 LEFT JOIN tpv_productos P ON PT.id = P.id LEFT JOIN tpv_productos_atributos ATTR ON PT.ean13 = ATTR.ean13 WHERE PT.cantidad> 0 AND ALB.albaran= '" & MySqlHelper.EscapeString(If(vAlb, "")) & "' ORDER BY PT.id")

        If DSVariantes.Tables(0).Rows.Count > 0 Then

            For Each REG As Object In DSVariantes.Tables(0).Rows

                ' A local .jpg named by EAN13 is required only when images are not taken from the
                ' FOTOS column.
                If FotosPorURL = False Then
                    'Compruebo si existe la foto
                    If Dir("C:\EvvoLin\LorroRex\Imagenes\" & REG("EAN13") & ".jpg") = "" Then
                        GoTo SIGUIENTE
                    End If
                End If

                'ID combinacion
                If IsDBNull(REG("ID_COMBI")) = True Then GoTo SIGUIENTE

                Dim Grupos, Valores As String

                Grupos = ""
                Valores = ""

                ' Ordering by group id gives the same attribute order in every row of a product.
                DSGAtributos = DATOS_TABLA("SELECT PC.id_atributo AS ID_ATR, PC.id_gatributo AS ID_GATR, ATR.nombre AS N_ATR, ATRG.nombre AS N_GATR FROM tpv_productos_combinacion PC INNER JOIN tpv_atributos ATR ON PC.id_atributo = ATR.id INNER JOIN tpv_atributos_grupos ATRG ON PC.id_gatributo = ATRG.id WHERE PC.id_combinacion= " & REG("ID_COMBI") & " ORDER BY PC.id_gatributo")

                If DSGAtributos.Tables(0).Rows.Count > 0 Then
                    For Each REGAT As Object In DSGAtributos.Tables(0).Rows
                        ' For example, Color/Rojo then Talla/M build
                        ' "Color:select:1,Talla:select:1," and "Rojo:1,M:1,". The trailing commas
                        ' are cut below.
                        Grupos = Grupos & REGAT("N_GATR") & ":select:1,"
                        Valores = Valores & REGAT("N_ATR") & ":1,"
                    Next

                    ' Cutting one character is safe here because the Count check guarantees at
                    ' least one pair was appended.
                    Grupos = Left(Grupos, Len(Grupos) - 1)
                    Valores = Left(Valores, Len(Valores) - 1)

                    ' In URL mode the FOTOS value is used as stored, with an empty string on NULL.
                    ' Otherwise the URL is built from DominioTienda and the EAN13.
                    If FotosPorURL = True Then
                        RutaFoto = If(IsDBNull(REG("FOTOS")), "", REG("FOTOS").ToString())
                    Else
                        RutaFoto = DominioTienda & "/imagenes/" & REG("EAN13") & ".jpg"
                    End If

                    'ID producto
                    vLinea = REG("ID") & ";" & REG("REF") & ";" & Grupos & ";" & Valores & ";" & "" & ";" & "" & ";" & REG("EAN13") & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & REG("CANTIDAD") & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & RutaFoto

                    ' The row has 18 fields in header order. Only ID, reference, groups, values,
                    ' EAN13, quantity, minimal quantity 1 and image are filled.
                    streamwriter.WriteLine(vLinea)

                    I = I + 1

                    If I > LineasCSV Then
                        streamwriter.Close()
                        streamwriter = Nothing
                        NombreFichero = Microsoft.VisualBasic.Left(NombreFichero, Len(NombreFichero) - 2) & Format(Integer.Parse(Microsoft.VisualBasic.Right(NombreFichero, 2)) + 1, "#00")
                        streamwriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv")
                        streamwriter.WriteLine(vL)
                        I = 0
                    End If

                End If
SIGUIENTE:

            Next

        End If

        ImportarDatos.Cursor = System.Windows.Forms.Cursors.Default

        streamwriter.Close()
        streamwriter = Nothing

        Exit Sub

L0:
        ' Any error is shown. Lines already written stay in the current part.
        MsgBox(Err.Description & " " & Err.Number)

        ' The writer can be Nothing if the error happened between closing one part and opening the
        ' next.
        If streamwriter IsNot Nothing Then streamwriter.Close()
        streamwriter = Nothing

        ImportarDatos.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Same output as the routine above, but it is driven by every row of tpv_productos_atributos.
    ''' It always requires a local photo and always builds the image URL from DominioTienda.
    ''' </summary>
    Public Sub CrearCSVCombinaciones_NO()

        On Error GoTo L0

        ImportarDatos.Cursor = Cursors.WaitCursor

        Dim vL, vLinea As String
        Dim I As Integer = 0
        Dim DS, DSC As DataSet

        Dim NombreFichero As String = "combinaciones01"
        Dim streamwriter As StreamWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv")

        vL = "Product ID;Reference;Attribute;Value;Supplier reference;Reference;EAN13;UPC;Wholesale price;Impact on price;Ecotax;Quantity;Minimal quantity;Impact on weight;Default;Combination available date;Image position;Image URL"

        streamwriter.WriteLine(vL)

        DS = DATOS_TABLA("SELECT * FROM tpv_productos_atributos ORDER BY id_producto")

        If DS.Tables(0).Rows.Count > 0 Then

            For Each REG As Object In DS.Tables(0).Rows

                'Compruebo si existe la foto
                If File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & REG("ean13") & ".jpg") = False Then
                    GoTo SIGUIENTE
                End If

                ' Variants without positive stock are skipped before any attribute query runs.
                If REG("cantidad") <= 0 Then
                    GoTo SIGUIENTE
                End If

                ' Products rejected by ES_PRESTASHOP are skipped.
                If ES_PRESTASHOP("", REG("id_producto")) = False Then GoTo SIGUIENTE

                ' Shows progress on the form for each variant that passed the filters.
                ImportarDatos.Etiquetar_Operacion("Generando excel de combinaciones ... producto " & REG("id_producto"))

                Dim Grupos, Valores As String

                Grupos = ""
                Valores = ""

                DSC = DATOS_TABLA("SELECT * FROM tpv_productos_combinacion WHERE id_combinacion= " & REG("id_combinacion") & " ORDER BY id_gatributo")

                If DSC.Tables(0).Rows.Count > 0 Then
                    For Each REGC As Object In DSC.Tables(0).Rows
                        Grupos = Grupos & NOMBRE_GATRIBUTO(REGC("id_gatributo")) & ":select:1,"
                        Valores = Valores & NOMBRE_ATRIBUTO(REGC("id_atributo")) & ":1,"
                    Next
                End If

                ' A combination with no attribute rows leaves Grupos empty, so it is skipped
                ' before the trim, which would fail on an empty string.
                If Grupos = "" Then GoTo SIGUIENTE

                Grupos = Left(Grupos, Len(Grupos) - 1)
                Valores = Left(Valores, Len(Valores) - 1)

                vLinea = REG("id_producto") & ";" & REFERENCIA_PRODUCTO(REG("id_producto")) & ";" & Grupos & ";" & Valores & ";" & "" & ";" & "" & ";" & REG("ean13") & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & REG("cantidad") & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & DominioTienda & "/imagenes/" & REG("ean13") & ".jpg"

                ' The reference comes from REFERENCIA_PRODUCTO, with one lookup per variant.
                streamwriter.WriteLine(vLinea)

                I = I + 1

                ' The rollover follows the same rule and naming as in the routine above.
                If I > LineasCSV Then
                    streamwriter.Close()
                    streamwriter = Nothing
                    NombreFichero = Microsoft.VisualBasic.Left(NombreFichero, Len(NombreFichero) - 2) & Format(Integer.Parse(Microsoft.VisualBasic.Right(NombreFichero, 2)) + 1, "#00")
                    streamwriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv")
                    streamwriter.WriteLine(vL)
                    I = 0
                End If

SIGUIENTE:

            Next

        End If

        ImportarDatos.Cursor = System.Windows.Forms.Cursors.Default

        streamwriter.Close()
        streamwriter = Nothing

        Exit Sub

L0:
        ' Lines already written stay in the current part.
        MsgBox(Err.Description & " " & Err.Number)

        If streamwriter IsNot Nothing Then streamwriter.Close()
        streamwriter = Nothing

        ImportarDatos.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

End Module
