Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


#End Region

#Region "Funciones"


#End Region

#Region "Rutinas"

#End Region

#Region "Eventos"
   
    ''' <summary>
    ''' Imports the file in lblRutaProductos into the staging table according to FlagImportacion.
    ''' When ckIntroducirEnTienda is checked, it then creates the staged products in the selected
    ''' store. Branches that end in Exit Sub (WelneLia, PVP update, supplier update, EAN13
    ''' update) never reach that creation step, whatever the checkbox says.
    ''' </summary>
    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click


        ' The store check runs before any branch, so nothing is deleted or loaded until a store is
        ' selected. This holds even for entries that only update existing data.
        If cbTiendas.SelectedIndex = -1 Then
            ' Because this test comes before the Select, an empty FlagImportacion with no store
            ' selected still shows this warning rather than returning silently. The store is
            ' required whichever entry is chosen.
            MessageBox.Show("Seleccione tienda, aunque no vaya a introducir los productos ahora.", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Returning here leaves lblProgreso, every staging table and btnAplicar exactly as
            ' they were.
            Exit Sub
        End If

        ' VB runs only the first Case whose value equals FlagImportacion and never falls through
        ' into the next Case. There is no Case Else, so a value that matches none of these
        ' strings, such as "MAYORAL " with a trailing space, does nothing inside the Select but
        ' still reaches the creation step after End Select.
        Select Case FlagImportacion
            ' With no format chosen the handler returns at once. The staging table is left
            ' untouched and the product-creation step at the end is skipped as well.
            Case ""
                Exit Sub

            ' MAYORAL has no general confirmation prompt. The product staging table is cleared as
            ' soon as the button is pressed, whether or not the price question was answered Yes.
            Case "MAYORAL"
                ' In MAYORAL, lblProgreso also carries status between this handler and its
                ' loaders. Each loader leaves a text in it, and the checks below compare that text
                ' exactly to decide whether to go on.
                lblProgreso.Visible = True
                ' Every import branch starts with this same text. If a DELETE or a loader throws,
                ' nothing here catches it, so this text stays on screen and the creation step is
                ' skipped.
                lblProgreso.Text = "Preparando operaciones de importación ..."
                ' DoEvents lets the label repaint before the loader runs on the UI thread. Without
                ' it the progress text would not appear until the whole load had finished.
                Application.DoEvents()

                ' The price question is only asked while FlagPregunta is True. Answering No sets
                ' it to False, so later clicks skip the price step without asking unless something
                ' else sets it back. The product load then runs with whatever tpv_mayoral_precios
                ' already holds.
                If FlagPregunta Then

                    ' Yes runs the price load before the product load, so the products are staged
                    ' after the fresh prices are in place. Any other answer goes to the Else.
                    If MessageBox.Show("Desea realizar la preparación de los precios?", "Preparar precios", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Prices come from lblRutaPrecios, a separate file from the products path.
                        ' The price table is emptied first so the load replaces its rows rather
                        ' than adding to them.
                        dbCommand.CommandText = "DELETE FROM tpv_mayoral_precios"
                        ' dbCommand is one command object shared by every branch. Only its
                        ' CommandText is replaced before each ExecuteNonQuery, so its connection
                        ' must already be open when the button is pressed.
                        dbCommand.ExecuteNonQuery()
                        ' The price file path is read from lblRutaPrecios at click time, apart
                        ' from lblRutaProductos, so both paths must be set before the click.
                        Guardar_PVPMayoral(lblRutaPrecios.Text)
                        ' Any text other than this exact success literal ends the handler before
                        ' tpv_mayoral_productos is cleared. A failed price load therefore keeps
                        ' the previously staged products, although tpv_mayoral_precios has already
                        ' been emptied.
                        If lblProgreso.Text <> "Precios preparados correctamente" Then Exit Sub
                    Else
                        ' Only a No answer clears the flag. The product load below still runs
                        ' during this same click.
                        FlagPregunta = False
                    End If
                End If

                ' Every supplier branch empties tpv_mayoral_productos before loading, so the
                ' staging table only ever holds the rows of the latest file. The delete runs
                ' before the loader, so a loader that throws leaves the table empty rather than
                ' holding the previous import.
                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' The product loader reads the path in lblRutaProductos. The text it leaves in
                ' lblProgreso is the only signal checked on the next line.
                Guardar_ArticulosMayoral(lblRutaProductos.Text)
                ' A loader that stopped on an error has shown it and left its progress text, so
                ' the import ends here without reporting success or creating the products.
                If lblProgreso.Text <> "Artículos preparados correctamente" Then Exit Sub
                ' This text is set only after both exact-match checks pass. In MAYORAL it appears
                ' only when the loader reported "Artículos preparados correctamente".
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "MIRANDA"
                ' Answering No exits before the DELETE, so declining keeps the previous staging
                ' contents intact. The same order holds in every branch that asks.
                If MessageBox.Show("¿Está seguro que desea importar un albarán de MIRANDA?", "Miranda", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                ' The progress label is shown only after the user confirms, so answering No leaves
                ' the window exactly as it was.
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()


                ' tpv_mayoral_productos is the shared staging table for every supplier format, not
                ' only MAYORAL, so each branch clears the same table.
                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' Unlike MAYORAL, no text check follows this loader. The next line overwrites
                ' whatever status the loader left, and the creation step at the end still runs.
                ' The remaining loader branches follow the same pattern.
                Guardar_ArticulosMiranda(lblRutaProductos.Text)
                ' This success message appears whenever the loader returns without throwing,
                ' whether or not it staged any rows.
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "BABYTOUS"
                ' The title "Baby Tous" is only display text. The branch is chosen by the exact
                ' key "BABYTOUS".
                If MessageBox.Show("¿Está seguro que desea importar un albarán de BABY TOUS?", "Baby Tous", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosBabyTous(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "DOLCEPETIT"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de DOLCE PETIT?", "Dolce Petit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' The same supplier has two keys. "DOLCEPETIT" calls Guardar_ArticulosDolcePetit,
                ' and "DOLCEPETITPVP" below calls a separate loader,
                ' Guardar_ArticulosDolcePetitPVP. Apart from the loader and the prompt text, the
                ' handler treats the two alike.
                Guardar_ArticulosDolcePetit(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "DOLCEPETITPVP"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de DOLCE PETIT con PVP?", "Dolce Petit con PVP", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosDolcePetitPVP(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "DESIGUAL"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de DESIGUAL?", "Desigual", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosDesigual(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "EXCELSIN"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL?", "Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' "EXCELSIN" and "EXCELPS" both read an Excel file from the same path label but
                ' call different loaders. Both still end in the generic creation step when
                ' ckIntroducirEnTienda is checked.
                Guardar_ArticulosExcelSIN(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "EXCELPS"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL para Prestashop?", "Excel para Prestashop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' The question says the file is for Prestashop, but in this handler the branch
                ' differs from "EXCELSIN" only in which loader it calls.
                Guardar_ArticulosExcelPS(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "PEPEJEANS"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de PEPE JEANS?", "Pepe Jeans", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If

                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosPepeJeans(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "TUTTOPICCOLO"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de TUTTO PICCOLO?", "Tutto Piccolo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosTuttoPiccolo(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "TIFFOSI"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de TIFFOSI?", "Tiffosi", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosTiffosi(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "TUCTUC"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de TUC TUC?", "Tuc Tuc", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosTucTuc(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "TOMMYHILFIGER"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de TOMMY HILFIGER?", "Tommy Hilfiger", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosTommyHilfiger(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            ' Both flags share one loader. The prompt and caption are built from the flag text
            ' itself, so they show the code exactly as stored, e.g. "ADDICTED".
            Case "ESCOLLECTION", "ADDICTED"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de " & FlagImportacion & "?", FlagImportacion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' One loader and one path label serve both keys. Nothing passed to it here tells
                ' "ESCOLLECTION" apart from "ADDICTED".
                Guardar_ArticulosESCollection(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "PUMA"
                ' Only the question is built from FlagImportacion, giving "¿Está seguro que desea
                ' importar un albarán de PUMA?". The title stays the literal "Puma".
                If MessageBox.Show("¿Está seguro que desea importar un albarán de " & FlagImportacion & "?", "Puma", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosPuma(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "LECOQSPORTIF"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de LE COQ SPORTIF?", "Le Coq Sportif", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosLeCoqSportif(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "JOHNSMITH"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de JOHN SMITH?", "John Smith", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosJohnSmith(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "ADIDAS"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de ADIDAS?", "Adidas", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosAdidas(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "CONDOR"
                ' The key is "CONDOR" with no accent, while the prompt and title use "CÓNDOR" and
                ' "Cóndor". Only the key has to match FlagImportacion.
                If MessageBox.Show("¿Está seguro que desea importar un albarán de CÓNDOR?", "Cóndor", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosCondor(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "NIKE"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de NIKE?", "Nike", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosNike(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "IPANEMA"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de IPANEMA?", "Ipanema", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosIpanema(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "CONVERSE"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de CONVERSE?", "Converse", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosConverse(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "ASICS"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de ASICS?", "Asics", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosAsics(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "JOMA"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de JOMA?", "Joma", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosJoma(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "BOBOLI"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de BOBOLI?", "Boboli", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosBoboli(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "NAFNAF"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de NAF NAF?", "Naf Naf", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosNafNaf(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "CRENI"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de CRENI?", "Creni", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosCreni(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
            ' The key contains a hyphen, so FlagImportacion must hold exactly "MD-M" for this
            ' branch to run.
            Case "MD-M"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de MD-M?", "Md-M", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosMdM(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "SPAGNOLO"

                If MessageBox.Show("¿Está seguro que desea importar un albarán de SPAGNOLO?", "Spagnolo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosSpagnolo(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "JUANA"

                ' The short key "JUANA" chooses this branch. The longer name appears only in the
                ' dialog.
                If MessageBox.Show("¿Está seguro que desea importar un albarán de JUANA LA LOCA AND THE VICTORIANS?", "Juana La Loca and The Victorians", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosJuana(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "EXCELCONPROVEEDORES"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL con Proveedores?", "Excel con Proveedores", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' This entry stages rows and has no Exit Sub, unlike "EXCELACTUALIZARPROVEEDORES"
                ' further down. It goes on to the generic creation step when ckIntroducirEnTienda
                ' is checked.
                Guardar_ArticulosExcelConProveedor(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "EXCELVAPIN"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL de VAPIN?", "Excel VAPIN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosExcelVAPIN(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
            ' This branch asks for no confirmation, so the staging table is emptied as soon as the
            ' button is pressed.
            Case "MELYBEA"

                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosMelybea(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "SEIBE"

                ' SEIBE asks for confirmation again, unlike MELYBEA just above, so here No leaves
                ' the staging table untouched.
                If MessageBox.Show("¿Está seguro que desea importar un albarán de SEIBE?", "Seibe", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosSeibe(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            ' This entry only calls Vaciar_Lineas_En_Blanco on the products file. It asks for no
            ' confirmation, does not clear the staging table and shows no progress. It has no Exit
            ' Sub, so the creation step below still runs if ckIntroducirEnTienda is checked.
            Case "VACIAR LINEAS"

                ' With this entry, lblProgreso is neither shown nor updated, so it keeps whatever
                ' text an earlier click left in it.
                Vaciar_Lineas_En_Blanco(lblRutaProductos.Text)

            Case "EXCELTRAINERSHOP"
                ' The key "EXCELTRAINERSHOP" chooses the WelneLia dialog and loader. The key and
                ' the wording differ, so find this branch by its key string.
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL de WelneLia?", "Excel de WelneLia", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosExcelDeWelneLia(lblRutaProductos.Text)
                ' The success text is set before Crear_Productos_WelneLia runs. The label already
                ' reads as finished while that routine is still working, and it does not reflect
                ' that routine's result.
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
                ' WelneLia uses its own creation routine right after loading and then exits.
                ' The generic Crear_Productos and the checkbox are bypassed, and btnAplicar keeps
                ' its current state.
                Crear_Productos_WelneLia()

                ' Ending here also leaves FlagCrearEnTienda as it was before this click.
                Exit Sub
            Case "EXCELACTUALIZARPVP"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL para actualizar el PVP y el Coste?", "Excel actualización", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                ' The progress text reads "actualización" here and in the next two entries.
                ' "STOCKBYREF" keeps the "importación" wording.
                lblProgreso.Text = "Preparando operaciones de actualización ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosExcelPVP(lblRutaProductos.Text)
                ' The success text is written before Actualizar_Precios runs. The label shows
                ' success during the price update and does not reflect its outcome.
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
                ' Prices are applied from the rows just staged. The Exit Sub keeps this
                ' update-only file from also being created as new products.
                Actualizar_Precios()
                ' Exiting here also leaves btnAplicar and FlagCrearEnTienda unchanged.
                Exit Sub

            ' Supplier update: tpv_proveedores is emptied when the user says so and filled from
            ' the file, and the handler exits before any product creation.
            Case "EXCELACTUALIZARPROVEEDORES"
                If MessageBox.Show("¿Está seguro que desea importar un albarán EXCEL para actualizar los proveedores?", "Excel actualización", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de actualización ..."
                Application.DoEvents()

                ' Only Yes empties tpv_proveedores, and No keeps the existing suppliers. Either
                ' way the import goes on, because this second question has no Exit Sub. Only a No
                ' to the first question stops the entry.
                If MessageBox.Show("¿Desea borrar TODOS los proveedores antes de importar?" & vbNewLine & vbNewLine & "CUIDADO, lea atentamente la pregunta", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    dbCommand.CommandText = "DELETE FROM tpv_proveedores"
                    dbCommand.ExecuteNonQuery()
                End If


                ' The product staging table is cleared here as in the import branches, even though
                ' this entry exits before any product creation.
                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                Guardar_ArticulosExcelProveedores(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
                ' Whatever the loader left in tpv_mayoral_productos stays there. A later click
                ' with ckIntroducirEnTienda checked on a non-exiting entry such as "STOCKBYREF"
                ' would reach the creation step with those rows staged.
                Exit Sub

            Case "EXCELACTEAN13"
                If MessageBox.Show("¿Está seguro que desea actualizar los datos de producto a partir de su EAN13 desde un EXCEL?", "Excel actualización", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de actualización ..."
                Application.DoEvents()

                ' The EAN13 update works from the file and never clears the staging table, so rows
                ' staged by an earlier import stay in place.
                Actualizar_DesdeEAN(lblRutaProductos.Text)
                ' As in the other update entries, nothing returned by Actualizar_DesdeEAN is
                ' checked before this success message.
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()
                Exit Sub

            Case "STOCKBYREF"
                ' The stock update asks for confirmation like the import branches. Answering No
                ' returns before any label change or stock call.
                If MessageBox.Show("¿Está seguro que desea actualizar el stock desde un EXCEL?", "Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                ' The stock update does not clear the staging table. Unlike the other update-only
                ' entries it has no Exit Sub, so with ckIntroducirEnTienda checked the creation
                ' step runs on whatever an earlier import left staged.
                Actualizar_StockReferencia(lblRutaProductos.Text)
                ' The success message does not depend on Actualizar_StockReferencia's outcome.
                ' Control then leaves the Select and reaches the creation check below.
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

            Case "TUMODAKIDS"
                If MessageBox.Show("¿Está seguro que desea importar un albarán de TU MODA KIDS?", "Tu moda kids", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                lblProgreso.Visible = True
                lblProgreso.Text = "Preparando operaciones de importación ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_mayoral_productos"
                dbCommand.ExecuteNonQuery()
                ' This last loader branch follows the MIRANDA pattern. It confirms, clears the
                ' staging table, loads, reports success, then falls through to the creation check.
                Guardar_ArticulosTuModaKids(lblRutaProductos.Text)
                lblProgreso.Text = "Todas las operaciones han sido realizadas con éxito"
                Application.DoEvents()

        End Select

        ' FlagCrearEnTienda is set before Crear_Productos is called, so it is already True while
        ' that routine runs. btnAplicar is disabled only after creation here and is left alone
        ' when the checkbox is unchecked.
        If ckIntroducirEnTienda.Checked Then
            ' This handler sets the flag to True and does not reset it afterwards.
            FlagCrearEnTienda = True
            ' This is reached after any branch without Exit Sub: the loader branches, "VACIAR
            ' LINEAS", "STOCKBYREF" and keys that match no Case. For the last three, the staged
            ' rows come from whatever an earlier click loaded.
            Crear_Productos()
            ' If Crear_Productos throws, this line is skipped and btnAplicar stays enabled. The
            ' flag set just above remains True.
            btnAplicar.Enabled = False
        End If

    End Sub
#End Region

End Class
