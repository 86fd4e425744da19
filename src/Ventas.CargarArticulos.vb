' Fills a fixed grid of sixteen article buttons with one page of products for the current store,
' filtered either by the category or by the brand whose name is shown in lblCategoria.
' Cargar_Articulos reads the paging position from IndiceArticulos, queries the rows, and clears
' the buttons. It then copies the next rows in order into buttons 1 to 16 and writes the advanced
' position back, so repeated calls step through the result one page at a time. The flags
' MarcasEnVentas and RefEnVentas, held outside this method, choose the filter and whether the
' product reference is prefixed to the button caption.
Partial Public Class Ventas
    Inherits Form

    ''' <summary>
    ''' Each call shows the sixteen rows that follow the count already stored in IndiceArticulos.
    ''' Because it reads and then advances that stored count, the caller must reset IndiceArticulos
    ''' to 0 before showing a new category or brand from its first row. Each button gets a caption,
    ''' a Tag holding the product id as text, and an optional 70x70 side image. Buttons past the end
    ''' of the data are left blank. On an error nothing after the failing line runs, so the stored
    ''' position is not advanced.
    ''' </summary>
    Private Sub Cargar_Articulos()
        ' Any runtime error in the query, in row access or in image loading jumps to err_cargar,
        ' leaving the buttons already filled in place.
        On Error GoTo err_cargar
        Dim I, cant As Integer
        Dim Tb As DataTable

        I = IndiceArticulos.IntegerValue

        ' When MarcasEnVentas is 0, the label text is treated as a category name. Any other value
        ' treats the same text as a brand name and filters on the brand column of tpv_productos
        ' instead.
        If MarcasEnVentas = 0 Then
            ' Every query returns the same five columns, and the code below reads them by
            ' position. Column 0 is the name shown on the button, 1 is the ean13 used as the image
            ' file name, 2 is the id stored in Tag, and 3 is the reference, which the LEFT JOIN
            ' can leave null. The column at position 4 repeats the name and is not read. The store
            ' value has its backslashes and then its single quotes doubled so that it stays inside
            ' the quoted literal. ORDER BY PT.nombre keeps the paging order stable between calls.
            losDATOS = DATOS_TABLA("SELECT PT.nombre, PT.ean13, PT.id, P.referencia, PT.nombre FROM tpv_productos_tienda PT LEFT JOIN tpv_productos P ON PT.id = P.id WHERE PT.categoria= " & ID_CATEGORIA(lblCategoria.Text) & " AND PT.tienda= '" & Replace(Replace(nTienda, "\", "\\"), "'", "''") & "' GROUP BY PT.id ORDER BY PT.nombre")
        Else
            ' Same query and column layout as the category branch. Only the WHERE filter differs:
            ' P.marca is compared with the id that ID_MARCA returns for the label text, inserted
            ' unquoted.
            losDATOS = DATOS_TABLA("SELECT PT.nombre, PT.ean13, PT.id, P.referencia, PT.nombre FROM tpv_productos_tienda PT LEFT JOIN tpv_productos P ON PT.id = P.id WHERE P.marca= " & ID_MARCA(lblCategoria.Text) & " AND PT.tienda= '" & Replace(Replace(nTienda, "\", "\\"), "'", "''") & "' GROUP BY PT.id ORDER BY PT.nombre")
        End If

        If losDATOS.Tables(0).Rows.Count = 0 Then
            btnArticulo1.Text = ""
            btnArticulo2.Text = ""
            btnArticulo3.Text = ""
            btnArticulo4.Text = ""
            btnArticulo5.Text = ""
            btnArticulo6.Text = ""
            btnArticulo7.Text = ""
            btnArticulo8.Text = ""
            btnArticulo9.Text = ""
            btnArticulo10.Text = ""
            btnArticulo11.Text = ""
            btnArticulo12.Text = ""
            btnArticulo13.Text = ""
            btnArticulo14.Text = ""
            btnArticulo15.Text = ""
            btnArticulo16.Text = ""
            ' Setting SideImage to Nothing only detaches the picture from the button. Unlike the
            ' per-table path below, this branch does not dispose the images first.
            btnArticulo1.SideImage = Nothing
            btnArticulo2.SideImage = Nothing
            btnArticulo3.SideImage = Nothing
            btnArticulo4.SideImage = Nothing
            btnArticulo5.SideImage = Nothing
            btnArticulo6.SideImage = Nothing
            btnArticulo7.SideImage = Nothing
            btnArticulo8.SideImage = Nothing
            btnArticulo9.SideImage = Nothing
            btnArticulo10.SideImage = Nothing
            btnArticulo11.SideImage = Nothing
            btnArticulo12.SideImage = Nothing
            btnArticulo13.SideImage = Nothing
            btnArticulo14.SideImage = Nothing
            btnArticulo15.SideImage = Nothing
            btnArticulo16.SideImage = Nothing
            ' Leaving here skips both the paging loop and the write-back of I.
            Exit Sub
        End If
        For Each Tb In losDATOS.tables

            ' cant is the row count of the current table. It is the upper bound for I, which the
            ' blocks below raise to at most cant.
            cant = Tb.Rows.Count

            If I > cant Then
                Exit Sub
            End If

            ' The current images are captured before the buttons are cleared, so they can still be
            ' disposed after they are detached. Clearing first means no button keeps a reference
            ' to a disposed image.
            Dim Viejas() As Image = {btnArticulo1.SideImage, btnArticulo2.SideImage, btnArticulo3.SideImage, btnArticulo4.SideImage, btnArticulo5.SideImage, btnArticulo6.SideImage, btnArticulo7.SideImage, btnArticulo8.SideImage, btnArticulo9.SideImage, btnArticulo10.SideImage, btnArticulo11.SideImage, btnArticulo12.SideImage, btnArticulo13.SideImage, btnArticulo14.SideImage, btnArticulo15.SideImage, btnArticulo16.SideImage}
            ' Captions are blanked so that slots with no row on this page, such as buttons 5 to 16
            ' when only four rows remain, show nothing.
            btnArticulo1.Text = ""
            btnArticulo2.Text = ""
            btnArticulo3.Text = ""
            btnArticulo4.Text = ""
            btnArticulo5.Text = ""
            btnArticulo6.Text = ""
            btnArticulo7.Text = ""
            btnArticulo8.Text = ""
            btnArticulo9.Text = ""
            btnArticulo10.Text = ""
            btnArticulo11.Text = ""
            btnArticulo12.Text = ""
            btnArticulo13.Text = ""
            btnArticulo14.Text = ""
            btnArticulo15.Text = ""
            btnArticulo16.Text = ""
            ' Side images are detached here. The Tag values from the previous page are not
            ' cleared, so a blank button keeps its old product id.
            btnArticulo1.SideImage = Nothing
            btnArticulo2.SideImage = Nothing
            btnArticulo3.SideImage = Nothing
            btnArticulo4.SideImage = Nothing
            btnArticulo5.SideImage = Nothing
            btnArticulo6.SideImage = Nothing
            btnArticulo7.SideImage = Nothing
            btnArticulo8.SideImage = Nothing
            btnArticulo9.SideImage = Nothing
            btnArticulo10.SideImage = Nothing
            btnArticulo11.SideImage = Nothing
            btnArticulo12.SideImage = Nothing
            btnArticulo13.SideImage = Nothing
            btnArticulo14.SideImage = Nothing
            btnArticulo15.SideImage = Nothing
            btnArticulo16.SideImage = Nothing
            ' Disposing releases each image's memory and the file that Image.FromFile keeps open,
            ' so an image file can be reopened or replaced on a later page. Empty slots hold
            ' Nothing and are skipped.
            For Each Vieja As Image In Viejas
                If Vieja IsNot Nothing Then Vieja.Dispose()
            Next

            ' When RefEnVentas is 1, each caption is the reference followed by a space and the
            ' name. Any other value shows the name alone. Apart from the caption, both branches
            ' assign the Tag, the image and the image size identically.
            If RefEnVentas = 1 Then


                If I < cant Then
                    I = I + 1
                    ' A null reference from the LEFT JOIN becomes an empty string through
                    ' ToString, so such a caption starts with the single space.
                    btnArticulo1.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    ' The Tag carries the product id (column 2) as a string. That id, not the
                    ' caption, identifies the product for whatever code later reads the button.
                    btnArticulo1.Tag = Tb.Rows(I - 1).Item(2).ToString
                    ' The image file name is the product's ean13 plus .jpg in a fixed images
                    ' folder. With no such file, the button keeps the cleared (Nothing) image and
                    ' only the caption is shown.
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        ' Image.FromFile throws on a file that exists but cannot be read as an
                        ' image. That sends control to err_cargar and stops the rest of the page
                        ' from filling.
                        btnArticulo1.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        ' The side image is drawn at a fixed 70x70 size, whatever the dimensions
                        ' of the file.
                        btnArticulo1.SideImageSize = New Size(70, 70)
                    End If
                End If

                ' Button 2 repeats the same steps with the next row. The sixteen blocks run in
                ' button order, so on page n (counting from 0) button k shows row 16n + k - 1,
                ' until the rows run out.
                If I < cant Then
                    I = I + 1
                    btnArticulo2.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo2.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo2.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo2.SideImageSize = New Size(70, 70)
                    End If
                End If

                If I < cant Then
                    I = I + 1
                    btnArticulo3.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo3.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo3.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo3.SideImageSize = New Size(70, 70)
                    End If
                End If


                If I < cant Then
                    I = I + 1
                    btnArticulo4.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo4.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo4.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo4.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo5.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo5.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo5.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo5.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo6.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo6.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo6.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo6.SideImageSize = New Size(70, 70)
                    End If
                End If

                If I < cant Then
                    I = I + 1
                    btnArticulo7.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo7.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo7.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo7.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo8.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo8.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo8.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo8.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo9.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo9.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo9.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo9.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo10.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo10.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo10.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo10.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo11.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo11.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo11.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo11.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo12.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo12.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo12.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo12.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo13.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo13.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo13.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo13.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo14.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo14.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo14.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo14.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo15.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo15.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo15.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo15.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo16.Text = Tb.Rows(I - 1).Item(3).ToString & " " & Tb.Rows(I - 1).Item(0)
                    btnArticulo16.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo16.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo16.SideImageSize = New Size(70, 70)
                    End If
                End If

            Else

                ' The name-only branch has the same sixteen guarded blocks and the same paging
                ' arithmetic as the reference branch above.
                If I < cant Then
                    I = I + 1
                    ' Only column 0 is assigned to the caption here, with no reference prefix and
                    ' no ToString call, unlike the reference branch.
                    btnArticulo1.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo1.Tag = Tb.Rows(I - 1).Item(2).ToString
                    ' The image lookup is the same as in the reference branch: ean13 plus .jpg in
                    ' the same folder, or no image when the file is missing.
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo1.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo1.SideImageSize = New Size(70, 70)
                    End If
                End If

                If I < cant Then
                    I = I + 1
                    btnArticulo2.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo2.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo2.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo2.SideImageSize = New Size(70, 70)
                    End If
                End If

                If I < cant Then
                    I = I + 1
                    btnArticulo3.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo3.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo3.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo3.SideImageSize = New Size(70, 70)
                    End If
                End If


                If I < cant Then
                    I = I + 1
                    btnArticulo4.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo4.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo4.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo4.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo5.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo5.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo5.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo5.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo6.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo6.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo6.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo6.SideImageSize = New Size(70, 70)
                    End If
                End If

                If I < cant Then
                    I = I + 1
                    btnArticulo7.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo7.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo7.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo7.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo8.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo8.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo8.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo8.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo9.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo9.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo9.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo9.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo10.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo10.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo10.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo10.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo11.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo11.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo11.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo11.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo12.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo12.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo12.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo12.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo13.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo13.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo13.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo13.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo14.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo14.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo14.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo14.SideImageSize = New Size(70, 70)
                    End If
                End If
                If I < cant Then
                    I = I + 1
                    btnArticulo15.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo15.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo15.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo15.SideImageSize = New Size(70, 70)
                    End If
                End If
                ' Last slot of the name-only page. Worked example with 20 rows: the first call
                ' fills buttons 1 to 16 and ends with I = 16. The second call fills buttons 1 to 4
                ' with rows 16 to 19 and ends with I = 20.
                If I < cant Then
                    I = I + 1
                    btnArticulo16.Text = Tb.Rows(I - 1).Item(0)
                    btnArticulo16.Tag = Tb.Rows(I - 1).Item(2).ToString
                    If System.IO.File.Exists("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg") Then
                        btnArticulo16.SideImage = Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & Tb.Rows(I - 1).Item(1).ToString & ".jpg")
                        btnArticulo16.SideImageSize = New Size(70, 70)
                    End If
                End If

            End If
        Next
        IndiceArticulos.IntegerValue = I
        ' This exit keeps a normal run from falling through into the error handler.
        Exit Sub

' Reached only through On Error. Buttons filled before the failure keep their new contents, and
' IndiceArticulos keeps its old value.
err_cargar:
        ' Error number 53 is passed over without any message. Every other error is shown in a
        ' message box with its description and number, and the method then ends.
        If Err.Number <> 53 Then
            MsgBox(Err.Description & " " & Err.Number)
        End If
    End Sub

End Class
