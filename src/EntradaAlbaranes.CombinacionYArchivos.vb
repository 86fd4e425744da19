' Handles the product-import side of the goods-receipt form: stores attribute combinations for a
' product, sets up the Mayoral supplier and picks the import files. Guardar_Combinacion returns
' early if the product already has a row with the same description. Otherwise it takes the next
' combination number from the highest stored one, writes one link row per non-zero attribute, and
' then writes the product row. The Mayoral menu item finds or creates that supplier, fills in the
' supplier fields, enables the file buttons and sets FlagImportacion, which btnProductos_Click
' later reads to decide whether to ask for the delivery-note name. The colour and size combos are
' filled the first time TextBoxExt_03 gets focus, guarded by FlagCargado.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Attributes come in pairs (IdAtrX with IdGrupX), and a pair whose attribute id is 0 is not
    ''' stored.
    ''' </summary>
    Private Sub Guardar_Combinacion(vCadena As String, IdProd As Integer, IdAtrC As Integer, IdAtrT As Integer, _
                                    IdGrupC As Integer, IdGrupT As Integer, vEan13 As String, vCantidad As Integer, vPrecio As Double, _
                                    IdAtrGN As Integer, IdGrupGN As Integer, IdAtrPGVG As Integer, IdGrupPGVG As Integer, _
                                    IdAtrTAM As Integer, IdGrupTAM As Integer, IdAtrSABOR As Integer, IdGrupSABOR As Integer)

        On Error GoTo InternalError

        Dim RsComb As DataSet
        Dim MaxComb As Integer
        Dim Row As DataRow
        MaxComb = 1

        ' Backslashes and single quotes are doubled for the quoted SQL literals, so O'Neil\A
        ' becomes O''Neil\\A.
        Dim vCadenaSql As String = Replace(Replace(vCadena, "\", "\\"), "'", "''")
        Dim vEan13Sql As String = Replace(Replace(vEan13, "\", "\\"), "'", "''")

        'comprobar que combinacion no existe.
        RsComb = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto= " & IdProd & " AND descripcion= '" & vCadenaSql & "'")
        ' A duplicate is matched on product id and description only, so a different EAN with the
        ' same description is still skipped.
        If RsComb.Tables(0).Rows.Count > 0 Then
            RsComb = Nothing
            Exit Sub
        End If


        RsComb = Nothing


        ' On an empty table MaxComb stays 1; otherwise it is the highest id plus one, so a highest
        ' of 41 gives 42. Checking the row count first keeps the MAX query from running on an
        ' empty table.
        RsComb = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_combinacion")
        If RsComb.Tables(0).Rows.Count > 0 Then
            RsComb = Nothing
            RsComb = DATOS_TABLA("SELECT MAX(id_combinacion) AS MAXIMO FROM tpv_productos_combinacion")
            If RsComb.Tables(0).Rows.Count > 0 Then
                Row = RsComb.Tables(0).Rows(0)
                MaxComb = Row.Item("MAXIMO") + 1
            End If
            RsComb = Nothing
        End If
        RsComb = Nothing


        ' Every inserted row shares MaxComb, so a colour-plus-size combination produces two rows
        ' with the same id_combinacion. DoEvents lets the form repaint between inserts.
        If IdAtrC <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrC & ",id_gatributo=" & IdGrupC
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        If IdAtrT <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrT & ",id_gatributo=" & IdGrupT
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        If IdAtrGN <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrGN & ",id_gatributo=" & IdGrupGN
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        If IdAtrPGVG <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrPGVG & ",id_gatributo=" & IdGrupPGVG
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        If IdAtrTAM <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrTAM & ",id_gatributo=" & IdGrupTAM
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        If IdAtrSABOR <> 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & MaxComb & ",id_atributo=" & IdAtrSABOR & ",id_gatributo=" & IdGrupSABOR
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If

        ' The product row is written last and points to the combination id used by the link rows
        ' above. The price is passed through MySqlNumero before it is put into the SQL.
        dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET id_producto=" & IdProd _
                & ",id_combinacion=" & MaxComb _
                & ",descripcion='" & vCadenaSql & "'" _
                & ",ean13='" & vEan13Sql & "'" _
                & ",cantidad=" & vCantidad _
                & ",precio=" & MySqlNumero(vPrecio)
        dbCommand.ExecuteNonQuery()

        Exit Sub
' Any failure shows the error text and number. Rows inserted before the failure stay in the table.
InternalError:
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.Critical)
    End Sub


    ''' <summary>
    ''' The supplier form is owned by this form and has its tab and selector preset before
    ''' Cargar_Proveedores runs. It is opened modelessly, so this form stays usable.
    ''' </summary>
    Private Sub ProveedoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProveedoresToolStripMenuItem.Click
        Dim F As New Proveedores
        With F
            Me.AddOwnedForm(F)
            .TabControlAdv1.SelectedIndex = 1
            .cbSelector.SelectedIndex = 2
            .Cargar_Proveedores()
            .btnEntradaStock.Visible = True

            .Show()
        End With
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click

        Me.Close()
    End Sub


    Private Sub btnPrecios_Click(sender As Object, e As EventArgs) Handles btnPrecios.Click


        ' Cancel leaves the previously shown path unchanged.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            lblRutaPrecios.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnProductos_Click(sender As Object, e As EventArgs) Handles btnProductos.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            lblRutaProductos.Text = OpenFileDialog1.FileName
            Dim vNombreAlbaran As String
            ' For Mayoral, the name is the file name minus its last four characters, so ALB123.csv
            ' gives ALB123. Otherwise an InputBox offers that name. An empty answer, which is also
            ' what Cancel returns, repeats the prompt, so the loop only ends with a non-empty
            ' name.
            Do
                If FlagImportacion = "MAYORAL" Then
                    vNombreAlbaran = Microsoft.VisualBasic.Left(OpenFileDialog1.SafeFileName, Len(OpenFileDialog1.SafeFileName) - 4)
                Else
                    vNombreAlbaran = InputBox("Nombre del albarán: ", "Detalle", Microsoft.VisualBasic.Left(OpenFileDialog1.SafeFileName, Len(OpenFileDialog1.SafeFileName) - 4))
                    If vNombreAlbaran = "" Then
                        Continue Do
                    End If
                End If
                Exit Do
            Loop
            TextBoxExt_01.Text = vNombreAlbaran
            ckIntroducirEnTienda.Visible = True
        End If
    End Sub

    Private Sub ImportaciónMayoralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónMayoralToolStripMenuItem.Click
        Dim RsProveedor As DataSet
        Dim Row As DataRow
        Dim vCodigoProveedor As Integer
        ' The supplier is looked up by the exact name Mayoral. If it is missing, it is created
        ' with code MAX(Codigo)+1, or 1 when the table has no rows and MAX returns DBNull.
        RsProveedor = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Mayoral'")
        If RsProveedor.Tables(0).Rows.Count = 0 Then
            RsProveedor = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            Row = RsProveedor.Tables(0).Rows(0)
            If IsDBNull(Row.Item("MAXIMO")) Then
                vCodigoProveedor = 1
            Else
                vCodigoProveedor = Row.Item("MAXIMO") + 1
            End If

            RsProveedor = Nothing

            Dim CP As clsParametros
            Dim P As New clsProveedores(CStr(vCodigoProveedor), True)
            ' The "#00000000" pattern pads the NIF to at least eight digits, so code 7 gives
            ' 00000007.
            P.Nif = Format(vCodigoProveedor, "#00000000")
            P.Nombre = "Mayoral"
            P.Direccion = ""
            P.CPostal = ""
            P.Poblacion = ""
            P.Provincia = ""
            P.Mail = ""
            P.Telefono1 = ""
            P.FormaPago = "00"
            P.TipoIva = 1
            P.GrabarNuevo()
            P = Nothing

            ' NumeroProveedor is set to the code just used before Aumentar_NumeroProveedor is
            ' called.
            CP = New clsParametros
            CP.NumeroProveedor = vCodigoProveedor
            CP.Aumentar_NumeroProveedor()
            CP = Nothing
        Else
            ' When more than one supplier is named Mayoral, the first row returned supplies the
            ' code.
            Row = RsProveedor.Tables(0).Rows(0)
            vCodigoProveedor = Row.Item("Codigo")
        End If
        TextBoxExt_00.Text = vCodigoProveedor
        lblNombreProveedor.Text = "Mayoral"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-mayoral.jpg"
        btnImportar.Visible = True
        btnPrecios.Enabled = True
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' btnProductos_Click reads this value to take the delivery-note name from the file name
        ' without prompting.
        FlagImportacion = "MAYORAL"
    End Sub

    Private Sub TextBoxExt_03_GotFocus(sender As Object, e As EventArgs) Handles TextBoxExt_03.GotFocus
        ' Setting FlagCargado before the loads means a GotFocus raised during DoEvents does not
        ' start a second load, so the combos are filled once per form instance.
        If Not FlagCargado Then
            FlagCargado = True
            ' The list is opened with the text Cargando and DoEvents runs so that text is painted
            ' before CARGAR_CB_ATRIBUTOS fills the combo. Afterwards the list is closed and the
            ' text cleared.
            cbColor.DroppedDown = True
            cbColor.Text = "Cargando"
            Application.DoEvents()
            CARGAR_CB_ATRIBUTOS(cbColor, ID_GATRIBUTO("Color"))
            cbColor.DroppedDown = False

            cbTalla.DroppedDown = True
            cbTalla.Text = "Cargando"
            Application.DoEvents()
            CARGAR_CB_ATRIBUTOS(cbTalla, ID_GATRIBUTO("Talla"))
            cbTalla.DroppedDown = False

            cbTalla.Text = ""
            cbColor.Text = ""
            FlagCargado = True
        End If
    End Sub

End Class
