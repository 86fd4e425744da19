' Writes the shop's product rows to semicolon-separated import files, one product per line, in the
' column order of a fixed header. CrearCSVProductos reads the products through DATOS_TABLA and
' cleans their text. It builds each line by hand and opens a new numbered file whenever the line
' count passes LineasCSV. CampoCSV is the shared cleaner for single fields that must not add
' columns or rows.
Imports System.IO

Partial Module Mod_Excel

    ''' <summary>
    ''' vCat = 0 exports every category. Any other value keeps only products whose category id
    ''' equals vCat. FotosPorURL picks where the image column comes from and whether products
    ''' without a local image are skipped.
    ''' </summary>
    Public Sub CrearCSVProductos(ByVal vCat As Integer, ByVal FotosPorURL As Boolean)


        ' Any runtime error, including a null column given to Replace or a failed file open, jumps
        ' to L0.
        On Error GoTo L0
        Dim Cnt As Integer = 0

        Dim linea As String
        Dim Fotos As String
        Dim Meta_Desc, Meta_Tit As String
        Dim StringWriter As System.IO.StreamWriter
        Dim Temp As DataSet
        Dim Cantidad As Integer
        Dim Dto As Integer
        Dim CSV_Nombre As String = "productos01"
        ' Cabeceras CSV de Prestashop
        Dim Cabeceras As String = "ID;Active;Name;Categories;Price tax included;Tax rules ID;Wholesale price;On sale;Discount amount;Discount percent;Discount from;Discount to;Reference;Supplier reference;Supplier;Manufacturer;" & _
                                  "EAN13;UPC;Ecotax;Width;Height;Depth;Weight;Quantity;Minimal quantity;Visibility;Additional shipping cost;Unity;Unit price;Short description;Description;Tags;Meta title;" & _
                                  "Meta keywords;Meta description;URL rewritten;Text when in stock;Text when backorder allowed;Available for order;Product available date;Product creation date;Show price;Image URLs;Delete existing images;Feature;" & _
                                  "Available online only;Condition;Customizable;Uploadable files;Text fields;Out of stock;ID / Name of shop;Advanced stock management;Depends On Stock;Warehouse"
        ' Creating the writer this way replaces any earlier file of the same name rather than
        ' appending to it.
        StringWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & CSV_Nombre & ".csv")
        ImportarDatos.Cursor = Cursors.WaitCursor
        StringWriter.WriteLine(Cabeceras)

        ' Both queries return the same aliased columns, only in a different order. Rows are read
        ' by alias, so the order does not matter.
        If vCat = 0 Then
            Temp = DATOS_TABLA("SELECT P.id AS ID_P, P.nombre AS NOMBRE_P, P.ean13 AS EAN13, P.descuento AS DTO, C.nombre AS NOMBRE_C, " &
                               "PROD.prestashop AS ES_PRESTA, PROD.precio AS PRECIO, PROD.referencia AS REF, PROD.ean13 AS EAN13_PROD, PROD.descripcion AS DESCRIP_ETI, " &
                               "PROD.etiquetas AS ETIQUETAS, PROD.cantidad AS CANT_PROD, PROD_ATTR.cantidad AS CANT_ATTR, PROD.proveedor AS PROV, PROD.titulo AS TITULO, " &
                               "PROD.descripcion_corta AS DESCRIP_CORTA, PROD.meta_titulo AS META_T, PROD.meta_descripcion AS META_D, PROD.fotos AS FOTOS " &
                               "FROM tpv_productos_tienda P LEFT JOIN tpv_categorias C ON P.categoria = C.id LEFT JOIN tpv_productos PROD ON P.id = PROD.id " &
                               "LEFT JOIN tpv_productos_atributos PROD_ATTR ON P.ean13 = PROD_ATTR.ean13 WHERE P.Cantidad > 0 AND PROD.prestashop= 1 ORDER BY P.nombre")

        Else
            Temp = DATOS_TABLA("SELECT P.id AS ID_P, C.nombre AS NOMBRE_C, P.nombre AS NOMBRE_P, P.descuento AS DTO, PROD.prestashop AS ES_PRESTA, P.ean13 AS EAN13, PROD.proveedor AS PROV, PROD.titulo AS TITULO, PROD.descripcion_corta AS DESCRIP_CORTA, " &
                               "PROD.precio AS PRECIO, PROD.referencia AS REF, PROD.ean13 AS EAN13_PROD, PROD.descripcion AS DESCRIP_ETI, PROD.etiquetas AS ETIQUETAS, PROD.cantidad AS CANT_PROD, PROD_ATTR.cantidad AS CANT_ATTR, " &
                               "PROD.meta_titulo AS META_T, PROD.meta_descripcion AS META_D, PROD.fotos AS FOTOS " &
                               "FROM tpv_productos_tienda P LEFT JOIN tpv_categorias C ON P.categoria = C.id LEFT JOIN tpv_productos PROD ON P.id = PROD.id " &
                               "LEFT JOIN tpv_productos_atributos PROD_ATTR ON P.ean13 = PROD_ATTR.ean13 " &
                               "WHERE P.Cantidad > 0 AND PROD.prestashop= 1 AND P.categoria= " & CStr(vCat) & " ORDER BY P.nombre")
        End If

        ' With no rows, the file still gets the header line and nothing else.
        If Temp.Tables(0).Rows.Count > 0 Then

            Dim Titulo As String
            Dim Descripcion As String

            For Each itm In Temp.Tables(0).Rows

            ' Without photo URLs, a product is exported only if a local .jpg named after its store
            ' EAN13 exists. Dir returns "" when the file is missing.
            If FotosPorURL = False Then
                If Dir("C:\EvvoLin\LorroRex\Imagenes\" & itm("EAN13") & ".jpg") = "" Then
                        Continue For
                    End If
                End If
                ' CANT_ATTR is null when the left join found no attribute row for the EAN13. In
                ' that case the product's own quantity is used.
                If IsDBNull(itm("CANT_ATTR")) Then
                    Cantidad = itm("CANT_PROD")
                Else
                    Cantidad = itm("CANT_ATTR")
                End If

                If itm("DTO") <> 0 Then
                    Dto = itm("DTO")
                Else
                    Dto = 0
                End If

            ' The title is reduced to one column and one line: ";" becomes ":" and every line
            ' break is removed. If the result is blank, the product name is used instead.
            Titulo = Replace(Replace(itm("TITULO"), ";", ":"), vbNewLine, "")
            Titulo = Replace(Titulo, vbCr, "")
            Titulo = Replace(Titulo, vbLf, "")
            If Trim(Titulo) = "" Then
                Titulo = CampoCSV(itm("NOMBRE_P"))
            End If

            ' Each line break becomes a paragraph break with an empty spacer paragraph. For
            ' example, "A" CRLF "B" becomes "<p>A</p><p><br /></p><p>B</p>".
            Descripcion = "<p>" & Replace(Replace(itm("DESCRIP_ETI"), ";", ":"), vbNewLine, "</p><p><br /></p><p>") & "</p>"
            ' These remove lone CR or LF characters that did not form a full vbNewLine pair.
            Descripcion = Replace(Descripcion, vbCr, "")
            Descripcion = Replace(Descripcion, vbLf, "")
            Descripcion = Replace(Descripcion, "<p></p><p>&nbsp;</p><p>", "<p>")
            ' An empty description ends up as "<p></p>", which this turns into "".
            Descripcion = Replace(Descripcion, "<p></p>", "")

            Dim Descripcion_Corta As String = "<p>" & Replace(Replace(itm("DESCRIP_CORTA"), ";", ":"), vbNewLine, "</p><p><br /></p><p>") & "</p>"
            Descripcion_Corta = Replace(Descripcion_Corta, vbCr, "")
            Descripcion_Corta = Replace(Descripcion_Corta, vbLf, "")
            Descripcion_Corta = Replace(Descripcion_Corta, "<p></p><p>&nbsp;</p><p>", "<p>")
            Descripcion_Corta = Replace(Descripcion_Corta, "<p></p>", "")

            Meta_Desc = Replace(Replace(itm("META_D"), ";", ":"), vbNewLine, "")
            Meta_Desc = Replace(Meta_Desc, vbCr, "")
            Meta_Desc = Replace(Meta_Desc, vbLf, "")

            Meta_Tit = Replace(Replace(itm("META_T"), ";", ":"), vbNewLine, "")
            Meta_Tit = Replace(Meta_Tit, vbCr, "")
            Meta_Tit = Replace(Meta_Tit, vbLf, "")


            ' With photo URLs, the stored FOTOS text is used as it is. Otherwise the URL is built
            ' from DominioTienda and the product table's EAN13.
            If FotosPorURL = True Then
                    Fotos = itm("FOTOS")
            Else
                    Fotos = DominioTienda & "/imagenes/" & itm("EAN13_PROD") & ".jpg"
            End If

                ' The two lines differ only in the On sale column (0 or 1) and the Discount
                ' percent column (empty or Dto). Both lines put PRECIO in the price and wholesale
                ' columns, and ETIQUETAS in both Tags and Meta keywords.
                If Dto = 0 Then
                    linea = itm("ID_P") & ";1;" & Titulo & ";" & CampoCSV(itm("NOMBRE_C")) & ";" & itm("PRECIO") & ";" & "1" & ";" & itm("PRECIO") & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & CampoCSV(itm("REF")) & ";" & "" & ";" & CampoCSV(NOMBRE_PROVEEDOR(itm("PROV"))) & ";" & "" & ";" & itm("EAN13_PROD") & ";" & "" & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Cantidad & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Descripcion_Corta & ";" & Descripcion & ";" & CampoCSV(itm("ETIQUETAS")) & ";" & Meta_Tit & ";" & CampoCSV(itm("ETIQUETAS")) & ";" & Meta_Desc & ";" & "" & ";" & "En stock" & ";" & "Pedido disponible" & ";" & "1" & ";" & "" & ";" & "" & ";" & "1" & ";" & Fotos & ";" & "0" & ";" & "" & ";" & "0" & ";" & "new" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                Else
                    linea = itm("ID_P") & ";1;" & Titulo & ";" & CampoCSV(itm("NOMBRE_C")) & ";" & itm("PRECIO") & ";" & "1" & ";" & itm("PRECIO") & ";" & "1" & ";" & "" & ";" & Dto & ";" & "" & ";" & "" & ";" & CampoCSV(itm("REF")) & ";" & "" & ";" & CampoCSV(NOMBRE_PROVEEDOR(itm("PROV"))) & ";" & "" & ";" & itm("EAN13_PROD") & ";" & "" & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Cantidad & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Descripcion_Corta & ";" & Descripcion & ";" & CampoCSV(itm("ETIQUETAS")) & ";" & Meta_Tit & ";" & CampoCSV(itm("ETIQUETAS")) & ";" & Meta_Desc & ";" & "" & ";" & "En stock" & ";" & "Pedido disponible" & ";" & "1" & ";" & "" & ";" & "" & ";" & "1" & ";" & Fotos & ";" & "0" & ";" & "" & ";" & "0" & ";" & "new" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                End If
                StringWriter.WriteLine(linea)
                Cnt = Cnt + 1
                ' Cnt counts the lines written to the current file, so each file holds LineasCSV +
                ' 1 product lines. For example, with LineasCSV = 2, the third line triggers the
                ' switch.
                If Cnt > LineasCSV Then
                    StringWriter.Close()
                    StringWriter = Nothing
                    ' The two-digit suffix is incremented: "productos01" gives "productos" plus
                    ' Format(2, "#00"), so the next file is "productos02".
                    CSV_Nombre = Left(CSV_Nombre, Len(CSV_Nombre) - 2) & Format(Integer.Parse(Right(CSV_Nombre, 2)) + 1, "#00")
                    StringWriter = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & CSV_Nombre & ".csv")
                    ' Each new file repeats the header, so every file can be imported on its own.
                    StringWriter.WriteLine(Cabeceras)
                    Cnt = 0
                End If
            Next
        End If


        ' Closing the writer flushes the last file. If a rollover happened right after the final
        ' row, that last file holds only the header.
        StringWriter.Close()
        StringWriter = Nothing
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub

L0:
        ' Any error, such as a null text column passed to Replace, ends the export with a
        ' message. Rows already written stay in the file.
        MsgBox(Err.Description & " " & Err.Number)
        ' The writer is still Nothing if the error came before the first file was opened.
        If StringWriter IsNot Nothing Then
            StringWriter.Close()
        End If
        StringWriter = Nothing
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' A value for one field of a product CSV line: ";" becomes ":" and line breaks are dropped, as
    ''' for the title and descriptions, so the value keeps its own column. Null gives "".
    ''' </summary>
    Friend Function CampoCSV(ByVal Valor As Object) As String
        ' For example, "a;b" followed by CRLF and "c" becomes "a:bc".
        Return Replace(Replace(Replace(Convert.ToString(Valor), ";", ":"), vbCr, ""), vbLf, "")
    End Function
End Module
