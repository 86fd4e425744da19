' Holds two maintenance routines of the synchronisation form. Each asks for a Yes/No confirmation
' first and, when it finishes normally, writes a status to lblSync, sets FlagReloj to 2 and
' enables Timer1 with a 2000 ms interval. Regularizacion_Stock walks the rows of the prefixed
' _stock_available table and overwrites each quantity with the summed cantidad held for the same
' barcode in tpv_productos_tienda. Reparar_Combinaciones finds combinations whose attribute rows
' all share one group, reads colour and size from the description text, creates any missing
' attributes, and rewrites each such combination as one colour row and one size row. Both read
' through DATOS_TABLA, write through the shared dbCommand, and call Application.DoEvents so the
' label repaints during long loops.
Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    Private Sub Regularizacion_Stock()
        ' The handler is armed before the confirmation, so any failing query or update jumps to
        ' error_handler. It reports the error with the last barcode used and skips the closing
        ' status and timer steps.
        On Error GoTo error_handler
        Dim eanReal As String
        Dim DS1 As DataSet
        Dim DS2 As DataSet
        Dim DR1 As DataRow
        Dim DR2 As DataRow
        Dim stock As Integer
        Dim sacar As Integer
        If MessageBox.Show("¿Está seguro que desea regular el stock de Prestashop?", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' The left joins keep every stock row even when no matching combination or product
            ' exists. EAN13_PA comes from the combination and EAN13_P from the product, and the
            ' ordering keeps the rows of one product together.
            DS1 = DATOS_TABLA("SELECT PS_SA.id_product_attribute AS ID_PROD_ATTR, PS_SA.id_product AS ID, PS_PA.ean13 AS EAN13_PA, PS_P.ean13 AS EAN13_P FROM " & PrefijoBDAPS & "_stock_available PS_SA LEFT JOIN " & PrefijoBDAPS & "_product_attribute PS_PA ON PS_SA.id_product = PS_PA.id_product AND PS_SA.id_product_attribute = PS_PA.id_product_attribute LEFT JOIN " & PrefijoBDAPS & "_product PS_P ON PS_SA.id_product = PS_P.id_product ORDER BY PS_SA.id_product")

            If DS1.Tables(0).Rows.Count > 0 Then
                For Each DR1 In DS1.Tables(0).Rows
                    ' A zero id_product_attribute marks the product-level row, which uses the
                    ' product barcode; such rows without a barcode are skipped and keep their
                    ' quantity. Combination rows use their own barcode, and concatenating with ""
                    ' turns a null into an empty string so the lookup still runs.
                    If DR1.Item("ID_PROD_ATTR") = 0 Then
                        If IsDBNull(DR1.Item("EAN13_P")) Then
                            Continue For
                        Else
                            eanReal = DR1.Item("EAN13_P")
                        End If
                    Else
                        eanReal = "" & DR1.Item("EAN13_PA")
                    End If
                    lblSync.Text = "Regularizando stock del producto con código de barras " & eanReal
                    Application.DoEvents()
                    sacar = 0
                    ' Backslashes and single quotes are doubled so the barcode stays inside the
                    ' quoted literal. SUM over no matching rows yields one row holding null, which
                    ' is handled below.
                    DS2 = DATOS_TABLA("SELECT SUM(cantidad) AS SUMATORIO FROM tpv_productos_tienda WHERE ean13= '" & Replace(Replace(eanReal, "\", "\\"), "'", "''") & "'")
                    If DS2.Tables(0).Rows.Count > 0 Then
                        DR2 = DS2.Tables(0).Rows(0)
                        ' Null means no tpv_productos_tienda row has this barcode, so the stock
                        ' row is set to 0.
                        If IsDBNull(DR2.Item("SUMATORIO")) Then
                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= 0" & " WHERE id_product_attribute= " & DR1.Item("ID_PROD_ATTR") & " AND id_product= " & DR1.Item("ID")
                            dbCommand.ExecuteNonQuery()
                        Else
                            ' Otherwise the stock row takes the summed quantity; for example, shop
                            ' rows with cantidad 3 and 2 for the barcode give a quantity of 5.
                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= " & DR2.Item("SUMATORIO") & " WHERE id_product_attribute= " & DR1.Item("ID_PROD_ATTR") & " AND id_product= " & DR1.Item("ID")
                            dbCommand.ExecuteNonQuery()
                            ' For a combination row, the product-level row (attribute 0) is set to
                            ' 0 when this combination sums to 0, and to 1 for any other sum, even
                            ' a negative one. Later rows of the same product overwrite that value,
                            ' so the final figure comes from whichever row of that product is
                            ' processed last, including the product-level row itself.
                            If DR1.Item("ID_PROD_ATTR") <> 0 Then
                                If DR2.Item("SUMATORIO") = 0 Then
                                    stock = 0
                                Else
                                    stock = 1
                                End If
                                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= " & stock & " WHERE id_product_attribute= 0 AND id_product= " & DR1.Item("ID")
                                dbCommand.ExecuteNonQuery()
                            End If
                        End If
                    Else
                        ' If no result row comes back at all, the quantity is also reset to 0.
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= 0" & " WHERE id_product_attribute= " & DR1.Item("ID_PROD_ATTR") & " AND id_product= " & DR1.Item("ID")
                        dbCommand.ExecuteNonQuery()
                    End If
                Next
            End If
        End If

        ' Reached whether or not the user confirmed, so the status and timer steps also run after
        ' answering No.
        lblSync.Text = "Regularización finalizada"
        Application.DoEvents()
        Me.FlagReloj = 2
        Me.Timer1.Interval = 2000
        Me.Timer1.Enabled = True

        Exit Sub

error_handler:
        MsgBox(Err.Description & " ean: " & eanReal & " " & Err.Number, MsgBoxStyle.Critical)
    End Sub

    Private Sub Reparar_Combinaciones()
        Dim DS1 As DataSet
        Dim DS2 As DataSet
        Dim DS3 As DataSet
        Dim DR1 As DataRow
        Dim DR2 As DataRow
        Dim DR3 As DataRow
        Dim NombreColor, NombreTalla, ValorColor, ValorTalla As String
        Dim kk As Integer
        Dim IdColor As Integer
        Dim IdTalla As Integer
        Dim Atributo As clsAtributo
        Dim IdAttr As Integer
        Dim IdAttrTalla As Integer

        If MessageBox.Show("¿Está seguro que desea reparar las combinaciones?", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' Unlike Regularizacion_Stock, errors are trapped only after the user confirms. The
            ' handler shows the error text and number and skips the closing status and timer
            ' steps.
            On Error GoTo error_handler

            ' quitamos espacios vacíos
            DS1 = DATOS_TABLA("SELECT id FROM tpv_atributos WHERE nombre= ''")
            If DS1.Tables(0).Rows.Count > 0 Then
                For Each DR1 In DS1.Tables(0).Rows
                    dbCommand.CommandText = "UPDATE tpv_atributos FIELDS SET nombre= ' ' WHERE id= " & DR1.Item("id")
                    dbCommand.ExecuteNonQuery()
                Next
            End If

            ' Group names are matched case-insensitively and the first match wins. Its stored
            ' spelling is kept for the text test below, and a missing group ends the routine
            ' through finalizar without touching any combination.
            DS1 = DATOS_TABLA("SELECT id, nombre FROM tpv_atributos_grupos WHERE UCASE(nombre)= 'COLOR'")
            If DS1.Tables(0).Rows.Count > 0 Then
                DR2 = DS1.Tables(0).Rows(0)
                IdColor = DR2.Item("id")
                NombreColor = DR2.Item("nombre")
            Else
                MessageBox.Show("No se encuentra el grupo COLOR", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo finalizar
            End If

            DS1 = DATOS_TABLA("SELECT id, nombre FROM tpv_atributos_grupos WHERE UCASE(nombre)= 'TALLA'")
            If DS1.Tables(0).Rows.Count > 0 Then
                DR2 = DS1.Tables(0).Rows(0)
                IdTalla = DR2.Item("id")
                NombreTalla = DR2.Item("nombre")
            Else
                MessageBox.Show("No se encuentra el grupo TALLA", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo finalizar
            End If

            ' Picks combinations that have more than one attribute row, all in the same group,
            ' such as two rows both in the colour group. These are the ones rebuilt below, highest
            ' id first.
            DS3 = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_combinacion GROUP BY id_combinacion HAVING COUNT(id_atributo)>1 AND COUNT(DISTINCT(id_gatributo))=1 ORDER BY id_combinacion DESC")
            For Each DR3 In DS3.Tables(0).Rows
                DS1 = DATOS_TABLA("SELECT descripcion FROM tpv_productos_atributos WHERE id_combinacion= " & DR3.Item("id_combinacion"))
                ' A combination without any description row is left as it is.
                If DS1.Tables(0).Rows.Count = 0 Then GoTo siguienteCombinacion
                For Each DR1 In DS1.Tables(0).Rows
                    lblSync.Text = "Comprobando combinacion " & DR3.Item("id_combinacion")
                    Application.DoEvents()
                    ' The description must contain both stored group names; otherwise the whole
                    ' combination is skipped, not just this row.
                    If InStr(DR1.Item("descripcion"), NombreColor) = 0 Or InStr(DR1.Item("descripcion"), NombreTalla) = 0 Then
                        GoTo siguienteCombinacion
                    End If
                    ' The colour value runs from position 7 up to two characters before the first
                    ' "|", and the size is whatever follows the 8 characters after it. For "Color:
                    ' Rojo | Talla: M", kk is 13, Mid(…, 7, 5) gives " Rojo", which is trimmed to
                    ' "Rojo", and Right(…, 22 − 21) gives "M".
                    kk = InStr(DR1.Item("descripcion"), "|")
                    ValorColor = Trim(Mid(DR1.Item("descripcion"), 7, kk - 8))
                    ValorTalla = Strings.Right(DR1.Item("descripcion"), Len(DR1.Item("descripcion")) - (kk + 8))
                    ' el color siempre hay que comprobarlo
                    DS2 = DATOS_TABLA("SELECT A.id AS ID_ATTR, AE.id_atributos_grupos AS GRUP FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE A.nombre= '" & Replace(Replace(ValorColor, "\", "\\"), "'", "''") & "'")
                    ' -1 means no attribute with this name is linked to the colour group. A name
                    ' that exists only in other groups falls through to creation, while a name
                    ' that does not exist at all is reported and then also created.
                    IdAttr = -1
                    If DS2.Tables(0).Rows.Count > 0 Then
                        For Each DR2 In DS2.Tables(0).Rows
                            If DR2.Item("GRUP") = IdColor Then
                                IdAttr = DR2.Item("ID_ATTR")
                                Exit For
                            End If
                        Next
                    Else
                        MessageBox.Show("Color inexistente: " & ValorColor, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If IdAttr = -1 Then
                        'Si no existe grupo el atributo insertamos un nuevo atributo
                        DS2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                        DR2 = DS2.Tables(0).Rows(0)
                        If IsDBNull(DR2.Item("MAXIMO")) Then
                            IdAttr = 1
                        Else
                            IdAttr = DR2.Item("MAXIMO") + 1
                        End If
                        DS2 = Nothing
                        Atributo = New clsAtributo(IdAttr, ValorColor, True)
                        Atributo.GrabarNuevo()
                        Atributo = Nothing
                        dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & IdAttr & ",id_atributos_grupos=" & IdColor
                        dbCommand.ExecuteNonQuery()
                    End If
                    ' Same lookup for the size value, accepting only a link to the size group.
                    DS2 = DATOS_TABLA("SELECT A.id AS ID_ATTR, AE.id_atributos_grupos AS GRUP FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE A.nombre= '" & Replace(Replace(ValorTalla, "\", "\\"), "'", "''") & "'")
                    IdAttrTalla = -1
                    If DS2.Tables(0).Rows.Count > 0 Then
                        For Each DR2 In DS2.Tables(0).Rows
                            If DR2.Item("GRUP") = IdTalla Then
                                IdAttrTalla = DR2.Item("ID_ATTR")
                                Exit For
                            End If
                        Next
                    Else
                        MessageBox.Show("Talla inexistente: " & ValorTalla, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If IdAttrTalla = -1 Then
                        'Si no existe grupo el atributo insertamos un nuevo atributo
                        DS2 = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                        DR2 = DS2.Tables(0).Rows(0)
                        If IsDBNull(DR2.Item("MAXIMO")) Then
                            IdAttrTalla = 1
                        Else
                            IdAttrTalla = DR2.Item("MAXIMO") + 1
                        End If
                        DS2 = Nothing
                        Atributo = New clsAtributo(IdAttrTalla, ValorTalla, True)
                        Atributo.GrabarNuevo()
                        Atributo = Nothing
                        dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & IdAttrTalla & ",id_atributos_grupos=" & IdTalla
                        dbCommand.ExecuteNonQuery()
                    End If
                Next
                ' When there are several descriptions, IdAttr and IdAttrTalla hold the values from
                ' the last one processed. Deleting first leaves the combination with exactly the
                ' two rows inserted next: one colour attribute and one size attribute, each tagged
                ' with its group id.
                lblSync.Text = "Reparando combinacion " & DR3.Item("id_combinacion")
                Application.DoEvents()
                dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion= " & DR3.Item("id_combinacion")
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()
                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & DR3.Item("id_combinacion") & ",id_atributo=" & IdAttr & ",id_gatributo=" & IdColor
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()
                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & DR3.Item("id_combinacion") & ",id_atributo=" & IdAttrTalla & ",id_gatributo=" & IdTalla
                dbCommand.ExecuteNonQuery()
siguienteCombinacion:
            Next
        End If

' Also reached when a group is missing or the user answers No, so the timer is restarted in each
' of these cases.
finalizar:
        lblSync.Text = "Reparación de combinaciones finalizada"
        Application.DoEvents()
        Me.FlagReloj = 2
        Me.Timer1.Interval = 2000
        Me.Timer1.Enabled = True
        Exit Sub

error_handler:
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.Critical)
    End Sub

End Class
