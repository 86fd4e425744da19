' Exports the products staged in tpv_csv as semicolon-separated product import files that share a
' fixed 55-column header. With vAlb set to "ALB", staged rows for which STOCK_ALBARAN_REF returns
' zero or less are deleted first, so the export query never sees them. Each remaining row is
' joined to shop, category and product data, its text is cleaned, an image URL list is built, and
' one record is written. Files roll over from productos01 to productos02 and onward, sized by
' LineasCSV. The shared state used here is dbCommand, DominioTienda, LineasCSV and the
' ImportarDatos cursor.
Imports System.Data.Odbc
Imports System.Drawing.Printing

Partial Module Mod_Excel

    Public Sub CrearCSVProductosDesdeAlbaran(ByVal FotosPorURL As Boolean,
                                             ByVal FlagVigilarStock As Boolean,
                                             ByVal vAlb As String)

        ' Any runtime error jumps to VarErr, which closes the current file; rows already written
        ' stay in it.
        On Error GoTo VarErr

        ' The data lines below must give exactly one value per header column, in this order; both
        ' branches produce 55 fields.
        Dim Cabecera As String = "ID;Active;Name;Categories;Price tax included;Tax rules ID;Wholesale price;On sale;Discount amount;Discount percent;Discount from;Discount to;Reference;Supplier reference;Supplier;Manufacturer;EAN13;UPC;Ecotax;Width;Height;Depth;Weight;Quantity;Minimal quantity;Visibility;Additional shipping cost;Unity;Unit price;Short description;Description;Tags;Meta title;Meta keywords;Meta description;URL rewritten;Text when in stock;Text when backorder allowed;Available for order;Product available date;Product creation date;Show price;Image URLs;Delete existing images;Feature;" + _
                              "Available online only;Condition;Customizable;Uploadable files;Text fields;Out of stock;ID / Name of shop;Advanced stock management;Depends On Stock;Warehouse"
        Dim Descrip As String, Descrip_Corta As String, _
        Descrip2 As String, Ficheros As String, Prod_Ant As String = ""

        Dim ContLineas As Integer = 0
        Dim NomFile As String = "productos01"
        ' This constructor overwrites productos01.csv if it already exists, so each run starts the
        ' first file afresh.
        Dim ArchivoCSV As IO.StreamWriter = New IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NomFile & ".csv")
        Dim Jpeg01 As String
        ' Both exit paths put the cursor back to Default.
        ImportarDatos.Cursor = Cursors.WaitCursor

        ArchivoCSV.WriteLine(Cabecera)

        Dim Res As Integer
        Dim Titulo As String, Linea As String, MetaT As String, MetaD As String
        Dim Descuento As Integer
        If vAlb = "ALB" Then
            Dim DatRef As DataSet = DATOS_TABLA("SELECT referencia, albaran FROM tpv_csv")
            For Each registro In DatRef.Tables(0).Rows
                ' Rows for which STOCK_ALBARAN_REF returns zero or less are removed from tpv_csv
                ' itself, not just skipped, so they are also gone for later runs.
                Res = STOCK_ALBARAN_REF(registro("referencia"), registro("albaran"))
                If Res <= 0 Then
                    ' The ? placeholders are bound by position, so the two AddWithValue calls must
                    ' stay in this order; their names are not used for matching.
                    dbCommand.CommandText = "DELETE FROM tpv_csv WHERE referencia=? AND albaran=?"
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@referencia", registro("referencia").ToString())
                    dbCommand.Parameters.AddWithValue("@albaran", registro("albaran").ToString())
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If
            Next
        End If
        ' Rows with no matching shop record, or with shop quantity 0 or less, are dropped by the
        ' WHERE on P.Cantidad.
        Dim readerProds As DataSet = DATOS_TABLA("SELECT P.id AS ID_P, P.nombre AS NOMBRE_P, P.ean13 AS EAN13, P.descuento AS DTO, C.nombre AS NOMBRE_C, PROD.prestashop AS ES_PRESTA, PROD.precio AS PRECIO, PROD.referencia AS REF, PROD.ean13 AS EAN13_PROD, PROD.descripcion AS DESCRIP_ETI, PROD.etiquetas AS ETIQUETAS, PROD.cantidad AS CANT_PROD, PROD.proveedor AS PROV, PROD.titulo AS TITULO, PROD.descripcion_corta AS DESCRIP_CORTA, PROD.meta_titulo AS META_T, PROD.meta_descripcion AS META_D, PROD.fotos AS FOTOS, P.cantidad AS CANT_TIENDA FROM tpv_csv CSV LEFT JOIN tpv_productos_tienda P ON CSV.id = P.id LEFT JOIN tpv_categorias C ON CSV.categoria = C.id LEFT JOIN tpv_productos PROD ON CSV.id = PROD.id WHERE P.Cantidad > 0")
        If readerProds.Tables(0).Rows.Count > 0 Then

            For Each registro In readerProds.Tables(0).Rows

                If Not FotosPorURL Then
                    ' When images come from local files, a product is skipped unless its main
                    ' image exists; this check uses the shop table's EAN13, while the URLs below
                    ' use EAN13_PROD.
                    If Dir("C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13") & ".jpg") = "" Then Continue For
                End If


                ' This only suppresses a row whose EAN13_PROD equals that of the last row that got
                ' past the image check; equal codes that are not adjacent in the result are each
                ' written.
                If Prod_Ant <> "" Then
                    If Prod_Ant = registro("EAN13_PROD") Then Continue For
                End If

                Prod_Ant = registro("EAN13_PROD")

                Dim Cant As Integer
                If IsDBNull(registro("CANT_TIENDA")) Then
                    Cant = 1
                Else
                    Cant = registro("CANT_TIENDA")
                End If

                ' A nonzero DTO selects the discount branch below, where it becomes the Discount
                ' percent column.
                If registro("DTO") <> 0 Then
                    Descuento = registro("DTO")
                Else
                    Descuento = 0
                End If

                ' The output has no quoting, so semicolons become colons and line breaks are
                ' removed to keep every value in its own field and every product on one line. For
                ' example, "Gel; 200ml" followed by a line break becomes "Gel: 200ml".
                Titulo = Replace(Replace(CStr(registro("TITULO")), ";", ":"), vbCrLf, "")
                Titulo = Replace(Titulo, vbCr, "")
                Titulo = Replace(Titulo, vbLf, "")
                If Trim(Titulo) = "" Then Titulo = CampoCSV(registro("NOMBRE_P"))

                ' Each CRLF becomes a paragraph break with an empty paragraph between. "A;b" +
                ' CRLF + "C" gives "<p>A:b</p><p><br /></p><p>C</p>". Any CR or LF left on its own
                ' is removed afterwards.
                Descrip2 = "<p>" & Replace(Replace(registro("DESCRIP_ETI"), ";", ":"), vbCrLf, "</p><p><br /></p><p>") & "</p>"
                Descrip2 = Replace(Descrip2, vbCr, "")
                Descrip2 = Replace(Descrip2, vbLf, "")
                Descrip2 = Replace(Descrip2, "<p></p><p>&nbsp;</p><p>", "<p>")
                ' An empty description first becomes "<p></p>", which is removed here, so the
                ' column ends up empty.
                Descrip2 = Replace(Descrip2, "<p></p>", "")

                Descrip_Corta = "<p>" & Replace(Replace(registro("DESCRIP_CORTA"), ";", ":"), vbCrLf, "</p><p><br /></p><p>") & "</p>"
                Descrip_Corta = Replace(Descrip_Corta, vbCr, "")
                Descrip_Corta = Replace(Descrip_Corta, vbLf, "")
                Descrip_Corta = Replace(Descrip_Corta, "<p></p><p>&nbsp;</p><p>", "<p>")
                Descrip_Corta = Replace(Descrip_Corta, "<p></p>", "")


                MetaD = Replace(Replace(registro("META_D"), ";", ":"), vbCrLf, "")
                MetaD = Replace(MetaD, vbCr, "")
                MetaD = Replace(MetaD, vbLf, "")

                MetaT = Replace(Replace(registro("META_T"), ";", ":"), vbCrLf, "")
                MetaT = Replace(MetaT, vbCr, "")
                MetaT = Replace(MetaT, vbLf, "")

                ' With FotosPorURL the FOTOS column is written unchanged. Otherwise a
                ' comma-separated list is built from DominioTienda.
                If FotosPorURL Then

                    Ficheros = registro("FOTOS")

                Else

                    ' The main image URL is always included. Suffixes _1 to _6 are appended only
                    ' if the local file exists, and gaps are allowed: if only _2 exists, the list
                    ' is X.jpg then X_2.jpg.
                    Ficheros = DominioTienda & "/imagenes/" & registro("EAN13_PROD") & ".jpg"

                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_1.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_1.jpg"
                    End If
                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_2.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_2.jpg"
                    End If
                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_3.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_3.jpg"
                    End If
                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_4.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_4.jpg"
                    End If
                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_5.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_5.jpg"
                    End If
                    Jpeg01 = "C:\EvvoLin\LorroRex\Imagenes\" & registro("EAN13_PROD") & "_6.jpg"
                    If Dir(Jpeg01) <> "" Then
                        Ficheros = Ficheros & "," & DominioTienda & "/imagenes/" & registro("EAN13_PROD") & "_6.jpg"
                    End If

                End If

                ' Without a discount, On sale is 0 and the discount columns are empty. With one,
                ' On sale is 1 and Descuento fills Discount percent. Delete existing images is 1
                ' in the first branch and 0 in the second.
                If Descuento = 0 Then
                    Linea = registro("ID_P") & ";" & "1" & ";" & _
                            Titulo & ";" & _
                            CampoCSV(registro("NOMBRE_C")) & ";" & _
                            registro("PRECIO") & ";" & "1" & ";" & _
                            registro("PRECIO") & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & _
                            CampoCSV(registro("REF")) & ";" & "" & ";" & CampoCSV(NOMBRE_PROVEEDOR(registro("PROV"))) & ";" & "" & ";" & _
                            registro("EAN13_PROD") & ";" & "" & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Cant & ";" & _
                            "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & _
                            Descrip_Corta & ";" & Descrip2 & ";" & _
                            CampoCSV(registro("ETIQUETAS")) & ";" & _
                            MetaT & ";" & CampoCSV(registro("ETIQUETAS")) & ";" & MetaD & ";" & _
                            "" & ";" & "En stock" & ";" & "Pedido disponible" & ";" & "1" & ";" & "" & ";" & "" & ";" & "1" & ";" & Ficheros & ";" & "1" & ";" & "" & ";" & "0" & ";" & "new" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                Else
                    Linea = registro("ID_P") & ";" & _
                            "1" & ";" & _
                            Titulo & ";" & _
                            CampoCSV(registro("NOMBRE_C")) & ";" & _
                            registro("PRECIO") & ";" & "1" & ";" & _
                            registro("PRECIO") & ";" & "1" & ";" & "" & ";" & _
                            Descuento & ";" & "" & ";" & "" & ";" & _
                            CampoCSV(registro("REF")) & ";" & "" & ";" & _
                            CampoCSV(NOMBRE_PROVEEDOR(registro("PROV"))) & ";" & "" & ";" & registro("EAN13_PROD") & ";" & "" & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Cant & ";" & "1" & ";" & _
                            "" & ";" & "" & ";" & "" & ";" & "" & ";" & _
                            Descrip_Corta & ";" & Descrip2 & ";" & _
                            CampoCSV(registro("ETIQUETAS")) & ";" & _
                            MetaT & ";" & CampoCSV(registro("ETIQUETAS")) & ";" & MetaD & ";" & _
                            "" & ";" & "En stock" & ";" & "Pedido disponible" & ";" & "1" & ";" & "" & ";" & "" & ";" & "1" & ";" & Ficheros & ";" & "0" & ";" & "" & ";" & "0" & ";" & "new" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                End If

                ArchivoCSV.WriteLine(Linea)
                ContLineas += 1
                ' The file is only swapped after a write, so each file holds LineasCSV + 1 data
                ' rows. With LineasCSV = 500, the 501st row is written and then productos02 is
                ' opened.
                If ContLineas > LineasCSV Then
                    ArchivoCSV.Close()
                    ArchivoCSV = Nothing
                    ' This keeps the first characters and increments the last two as a number:
                    ' "productos01" gives "productos" & Format(2, "#00"), which is "productos02".
                    NomFile = Left(NomFile, Len(NomFile) - 2) & Format(Integer.Parse(Right(NomFile, 2)) + 1, "#00")
                    ArchivoCSV = New IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & NomFile & ".csv")
                    ' Every new file repeats the header, so each file can be imported on its own.
                    ArchivoCSV.WriteLine(Cabecera)
                    ContLineas = 0
                End If
            Next

        End If

        ' Closing the writer flushes the last rows to disk; before this point the final file may
        ' be incomplete.
        ArchivoCSV.Close()
        ArchivoCSV = Nothing
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub
        '******************************************************
VarErr:
        ' Every error is shown with its number.
        MsgBox(Err.Description & " " & CStr(Err.Number))
        ' The error can occur before or after a rollover, so the writer currently open is the one
        ' closed; earlier files were already closed when the rollover happened.
        If ArchivoCSV IsNot Nothing Then ArchivoCSV.Close()
        ArchivoCSV = Nothing
        ImportarDatos.Cursor = Cursors.Default

    End Sub

End Module
