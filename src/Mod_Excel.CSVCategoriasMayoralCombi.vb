' Writes the category import files and the product combinations sheet used by the Prestashop
' import folder. Both category routines write the same semicolon-separated layout by hand with a
' StreamWriter to one fixed path, so whichever runs last replaces the file. They differ only in
' which categories they pick. The combinations routine drives Excel through COM with the shared
' x_Excel, x_Libro, x_Hoja and nFila variables, then saves the sheet as CSV. Every routine shows
' the cursor as busy and resets it on both the normal and the error path.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Reflection
Imports Microsoft.Win32
Imports System.io
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Module Mod_Excel


    Sub CrearCSVCategorias()
        ' Any runtime error from here on jumps to Err_Cat, so the label must close the writer and
        ' restore the cursor itself.
        On Error GoTo Err_Cat
        Dim vIns, vNom As String
        Dim vDatCat As DataSet

        ImportarDatos.Cursor = Cursors.WaitCursor

        ' The StreamWriter(path) constructor creates or overwrites the file instead of appending,
        ' so each run starts a fresh category list.
        Dim vFichero As System.IO.StreamWriter = New System.IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\categorias.csv")
        Dim vID_Cat As Integer = 5

        'Cabecera del csv de categorias:
        vNom = "ID;Active;Name;Parent category;Root category;Description;Meta title;Meta keywords;Meta description;URL rewritten;Image URL"
        vFichero.WriteLine(vNom)

        vDatCat = DATOS_TABLA("SELECT * FROM tpv_categorias ORDER BY nombre")
        If vDatCat.Tables(0).Rows.Count > 0 Then

            For Each DtRow In vDatCat.Tables(0).Rows
                ' A row is exported only when its name is not blank and its prestashop flag equals
                ' 1.
                If Trim(DtRow("nombre")) <> "" And DtRow("prestashop") = 1 Then

                    ImportarDatos.Etiquetar_Operacion("Generando excel de categorías ... " & DtRow("nombre"))

                    ' Fields follow the header order: the row id, Active 1, the name, an empty
                    ' parent, root 0, the name wrapped in paragraph tags as description, and the
                    ' name again as meta title, keywords and description. For example, id 7 named
                    ' Camisas gives "7;1;Camisas;;0;<p>Camisas</p>;Camisas;Camisas;Camisas;;;".
                    vNom = DtRow("id") & ";" & "1" & ";" & DtRow("nombre") & ";" & "" & ";" & "0" & ";" & "<p>" & DtRow("nombre") & "</p>" & ";" & DtRow("nombre") & ";" & DtRow("nombre") & ";" & DtRow("nombre") & ";" & "" & ";" & "" & ";"

                    vFichero.WriteLine(vNom)
                    vID_Cat = vID_Cat + 1
                End If
            Next
        End If

        ImportarDatos.Cursor = Cursors.Default

        vFichero.Close()
        vFichero = Nothing

        ImportarDatos.Cursor = Cursors.Default
        Exit Sub

Err_Cat:
        ' Any error is shown, and the file is still closed.
        MsgBox(Err.Description & " " & Err.Number)
        If vFichero IsNot Nothing Then vFichero.Close()
        vFichero = Nothing
        ImportarDatos.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Passing "CSV" takes categories from the tpv_csv table. Any other value is matched against
    ''' ALB.albaran, and only products with quantity above zero are kept.
    ''' </summary>
    Sub CrearCSVCategoriasDesdeAlbaran(vAlb As String)
        On Error GoTo Err_CatAlb
        Dim vIns, vNom As String
        Dim vDatCat As DataSet

        ImportarDatos.Cursor = Cursors.WaitCursor

        Dim vFichero As System.IO.StreamWriter = New System.IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\categorias.csv")
        Dim vID_Cat As Integer = 5

        'Cabecera del csv de categorias:
        vNom = "ID;Active;Name;Parent category;Root category;Description;Meta title;Meta keywords;Meta description;URL rewritten;Image URL"
        vFichero.WriteLine(vNom)

        If vAlb = "CSV" Then
            ' The LEFT JOIN keeps category ids that have no row in tpv_categorias, and their
            ' NOMBRE_CAT comes back as NULL.
            vDatCat = DATOS_TABLA("SELECT DISTINCT(CSV.categoria) AS CATID, CAT.nombre AS NOMBRE_CAT FROM tpv_csv CSV LEFT JOIN tpv_categorias CAT ON CSV.categoria = CAT.id ORDER BY CAT.nombre")
        Else
            ' Backslashes are doubled before quotes, so a backslash just before a quote cannot
            ' escape it in MySQL: a\'b becomes a\\''b inside the literal.
            vDatCat = DATOS_TABLA("SELECT DISTINCT(CAT.nombre) AS NOMBRE_CAT, CAT.id AS CATID FROM tpv_productos_tienda PT RIGHT JOIN tpv_albaranes ALB ON PT.ean13 = ALB.ean13 LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id WHERE ALB.albaran= '" & Replace(Replace(vAlb, "\", "\\"), "'", "''") & "' AND PT.cantidad > 0 ORDER BY CAT.nombre")
        End If

        If vDatCat.Tables(0).Rows.Count > 0 Then

            For Each DtRow In vDatCat.Tables(0).Rows
                ' The null test sits in its own If because VB's And does not short-circuit, and
                ' Trim would then run on DBNull.
                If Not IsDBNull(DtRow("NOMBRE_CAT")) Then
                    If Trim(DtRow("NOMBRE_CAT")) <> "" Then
                        ' The progress label is updated only in delivery-note mode.
                        If vAlb <> "CSV" Then
                            ImportarDatos.Etiquetar_Operacion("Generando excel de categorías ... " & DtRow("NOMBRE_CAT"))
                        End If

                        vNom = DtRow("CATID") & ";" & "1" & ";" & DtRow("NOMBRE_CAT") & ";" & "" & ";" & "0" & ";" & "<p>" & DtRow("NOMBRE_CAT") & "</p>" & ";" & DtRow("NOMBRE_CAT") & ";" & DtRow("NOMBRE_CAT") & ";" & DtRow("NOMBRE_CAT") & ";" & "" & ";" & "" & ";"

                        vFichero.WriteLine(vNom)
                        vID_Cat = vID_Cat + 1
                    End If
                End If
            Next
        End If

        ImportarDatos.Cursor = Cursors.Default

        vFichero.Close()
        vFichero = Nothing

        ImportarDatos.Cursor = Cursors.Default
        Exit Sub

Err_CatAlb:
        MsgBox(Err.Description & " " & Err.Number)
        If vFichero IsNot Nothing Then vFichero.Close()
        vFichero = Nothing
        ImportarDatos.Cursor = Cursors.Default

    End Sub


    Sub CrearCSVMayoralCombinaciones()
        ' Errors jump to Err_CatAlb, which quits Excel and releases the COM objects.
        On Error GoTo Err_CatAlb
        Dim vDatos, vDatAtrib As DataSet
        Dim vAtributos, vValores As String

        x_Excel = New Excel.Application
        ' Excel is made visible but kept minimized while the sheet is filled.
        x_Excel.Visible = True
        x_Excel.WindowState = Excel.XlWindowState.xlMinimized
        x_Libro = x_Excel.Workbooks.Add
        x_Hoja = x_Libro.Worksheets(1)

        ImportarDatos.Cursor = Cursors.WaitCursor

        ' The text format keeps the values in columns B, E and G as typed, rather than letting Excel
        ' convert them to numbers.
        x_Hoja.Columns("B").numberformat = "@"
        x_Hoja.Columns("E").numberformat = "@"
        x_Hoja.Columns("G").numberformat = "@"

        'Crear encabezados columnas:
        nFila = 1
        x_Hoja.Cells(nFila, 1) = "Product ID"
        x_Hoja.Cells(nFila, 2) = "Reference"
        x_Hoja.Cells(nFila, 3) = "Attribute"
        x_Hoja.Cells(nFila, 4) = "Value"
        x_Hoja.Cells(nFila, 5) = "Supplier reference"
        x_Hoja.Cells(nFila, 6) = "Reference"
        x_Hoja.Cells(nFila, 7) = "EAN13"
        x_Hoja.Cells(nFila, 8) = "UPC"
        x_Hoja.Cells(nFila, 9) = "Wholesale price"
        x_Hoja.Cells(nFila, 10) = "Impact on price"
        x_Hoja.Cells(nFila, 11) = "Ecotax"
        x_Hoja.Cells(nFila, 12) = "Quantity"
        x_Hoja.Cells(nFila, 13) = "Minimal quantity"
        x_Hoja.Cells(nFila, 14) = "Impact on weight"
        x_Hoja.Cells(nFila, 15) = "Default"
        x_Hoja.Cells(nFila, 16) = "Combination available date"
        x_Hoja.Cells(nFila, 17) = "Image position"
        x_Hoja.Cells(nFila, 18) = "Image URL"

        nFila = 2 'Comienzo de datos al 2

        ' Each tpv_productos_atributos row becomes one sheet row, starting at row 2 under the
        ' headers.
        vDatos = DATOS_TABLA("SELECT * FROM tpv_productos_atributos ORDER BY id_producto")
        If vDatos.Tables(0).Rows.Count > 0 Then

            For Each DtRow In vDatos.Tables(0).Rows
                ImportarDatos.Etiquetar_Operacion("Generando excel de combinaciones ... producto " & DtRow("id_producto"))
                vAtributos = ""
                vValores = ""

                ' One extra query runs per product row. Ordering by id_gatributo keeps the
                ' attribute names and their values in the same order in columns C and D.
                vDatAtrib = DATOS_TABLA("SELECT * FROM tpv_productos_combinacion WHERE id_combinacion= " & DtRow("id_combinacion") & " ORDER BY id_gatributo")
                If vDatAtrib.Tables(0).Rows.Count > 0 Then
                    For Each DtAtrib In vDatAtrib.Tables(0).Rows
                        ' For a size group "Talla" with value "4" followed by a colour group
                        ' "Color" with value "Rojo", the loop builds
                        ' "Talla:select:1,Color:select:1," and "4:1,Rojo:1,".
                        vAtributos = vAtributos & NOMBRE_GATRIBUTO(DtAtrib("id_gatributo")) & ":select:1,"
                        vValores = vValores & NOMBRE_ATRIBUTO(DtAtrib("id_atributo")) & ":1,"
                    Next
                End If

                ' This drops the trailing comma. When the combination has no rows, both strings
                ' stay empty and the row is still written.
                If Len(vAtributos) > 0 Then vAtributos = Microsoft.VisualBasic.Left(vAtributos, Len(vAtributos) - 1)
                If Len(vValores) > 0 Then vValores = Microsoft.VisualBasic.Left(vValores, Len(vValores) - 1)

                x_Hoja.Cells(nFila, 1) = DtRow("id_producto")   'Id
                x_Hoja.Cells(nFila, 2) = ""                     'Ref.
                x_Hoja.Cells(nFila, 3) = vAtributos
                x_Hoja.Cells(nFila, 4) = vValores
                x_Hoja.Cells(nFila, 5) = ""                     'Supplier reference
                x_Hoja.Cells(nFila, 6) = ""
                x_Hoja.Cells(nFila, 7) = DtRow("ean13")       'EAN13
                x_Hoja.Cells(nFila, 8) = ""                   'UPC
                x_Hoja.Cells(nFila, 9) = ""       'Coste
                x_Hoja.Cells(nFila, 10) = ""                   'Incremento/Decremento PVP
                x_Hoja.Cells(nFila, 11) = ""                    'Ecotax
                x_Hoja.Cells(nFila, 12) = DtRow("cantidad")            'Cantidad
                x_Hoja.Cells(nFila, 13) = "1"
                x_Hoja.Cells(nFila, 14) = ""
                x_Hoja.Cells(nFila, 15) = ""
                x_Hoja.Cells(nFila, 16) = ""
                x_Hoja.Cells(nFila, 17) = ""
                ' The image URL is built from DominioTienda, "/imagenes/" and the EAN13 with
                ' ".jpg", so every image must be named after its barcode.
                x_Hoja.Cells(nFila, 18) = DominioTienda & "/imagenes/" & DtRow("ean13") & ".jpg"

                nFila = nFila + 1
            Next
        End If

        ' The xlCSV format saves only the active sheet, which here is the single worksheet filled
        ' above.
        x_Libro.SaveAs("C:\EvvoLin\LorroRex\Prestashop\combinaciones.csv", Excel.XlFileFormat.xlCSV)

        ImportarDatos.Cursor = Cursors.Default

        ' Quit alone does not end the Excel process while .NET still holds references. The
        ' release, the cleared variables and GC.Collect let it exit.
        x_Excel.Quit()
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub

Err_CatAlb:
        MsgBox(Err.Description & " " & Err.Number)
        If x_Excel IsNot Nothing Then
            ' With alerts off, Quit does not stop on a prompt to save the unsaved workbook.
            x_Excel.DisplayAlerts = False
            x_Excel.Quit()
        End If
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default

    End Sub

End Module
