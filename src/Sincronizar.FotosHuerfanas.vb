' Runs maintenance jobs on the product catalogue from the sync form: copying variant photos to
' their parent product, deleting photos with no matching barcode, trimming spaces in references,
' removing products and attributes missing from tiendas, and copying texts from the PrefijoBDAPS
' tables. Each job starts with a Yes/No prompt, where No closes the form. Jobs read rows through
' DATOS_TABLA and write through the shared dbCommand, and show progress in lblSync. Loops stop
' early when flagDETENER is set. Every path that gets past the prompt ends by setting FlagReloj to
' 2 and enabling Timer1 at 2000 ms.
Imports System.Data
Imports System.IO
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient


Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the parent product a photo from one of its variants, so a product whose only image is
    ''' saved under a variant barcode also gets one under its own ean13.
    ''' </summary>
    Private Sub Reconstruir_Fotos_Producto()
        Dim resp As Integer
        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Borrar fotos", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Choosing No closes the form before FlagReloj or Timer1 are touched.
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        Dim directorioRaiz As String = "C:\EvvoLin\LorroRex\Imagenes"
        ' Any runtime error from here on jumps to error1, which abandons the remaining files but
        ' still arms the timer.
        On Error GoTo error1
        Dim listaficheros As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(directorioRaiz)
        ' The countdown starts from every file directly in the root folder, whatever its
        ' extension, while the loop walks .jpg files in subfolders too, so the count shown need
        ' not match the number of iterations.
        Dim icontador As Integer = listaficheros.Count
        Dim fichero, ficheroborrar, codbarras As String
        For Each fichero In My.Computer.FileSystem.GetFiles(directorioRaiz, FileIO.SearchOption.SearchAllSubDirectories, "*.jpg")
            codbarras = IO.Path.GetFileNameWithoutExtension(fichero)
            lblSync.Text = "Faltan " & icontador & ". Buscando foto del producto con código de barras " & codbarras
            icontador -= 1
            ' DoEvents lets the label repaint and other UI events run between files.
            Application.DoEvents()
            Dim Encontrado As Boolean = False
            'Referencia producto
            Dim DsProductos As DataSet = DATOS_TABLA("SELECT PA.id_producto AS ID_P, P.ean13 AS EAN_P FROM tpv_productos_atributos PA " & _
                                                     "INNER JOIN tpv_productos P ON PA.id_producto = P.id " & _
                                                     "WHERE PA.ean13= '" & Replace(codbarras, "'", "''") & "'")
            ' Only the first matching variant row is used; a barcode with no variant row is
            ' skipped.
            If DsProductos.Tables(0).Rows.Count > 0 Then
                Dim DrProductos As DataRow = DsProductos.Tables(0).Rows(0)
                Dim ean_p As String = DrProductos("EAN_P")
                ' Dir returns an empty string when no file matches, so an existing parent photo is
                ' never overwritten. For example, variant photo 111.jpg whose row has EAN_P 222 is
                ' copied to 222.jpg only if 222.jpg is absent.
                If Dir("C:\EvvoLin\LorroRex\Imagenes\" & ean_p & ".jpg") = "" Then
                    lblSync.Text = "Creando foto del producto con código de barras " & ean_p
                    Application.DoEvents()
                    File.Copy("C:\EvvoLin\LorroRex\Imagenes\" & codbarras & ".jpg", "C:\EvvoLin\LorroRex\Imagenes\" & ean_p & ".jpg", True)
                End If
            End If
            DsProductos = Nothing
            If flagDETENER Then Exit For
        Next
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
error1:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes every .jpg under the image folder whose barcode appears in neither
    ''' tpv_productos_atributos nor tpv_productos.
    ''' </summary>
    Private Sub Borrar_Fotos_huerfanas()
        Dim resp As Integer
        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Borrar fotos", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        Dim directorioRaiz As String = "C:\EvvoLin\LorroRex\Imagenes"
        On Error GoTo error1
        Dim fichero, ficheroborrar, codbarras As String
        Dim posicion As Integer
        For Each fichero In My.Computer.FileSystem.GetFiles(directorioRaiz, FileIO.SearchOption.SearchAllSubDirectories, "*.jpg")
            codbarras = System.IO.Path.GetFileNameWithoutExtension(fichero)
            ficheroborrar = codbarras
            ' InStr is 1-based and Left keeps the characters before the first underscore, so 111_2
            ' is looked up as 111. A name with no underscore is used whole, and a name starting
            ' with an underscore becomes an empty code.
            posicion = InStr(codbarras, "_")
            If posicion <> 0 Then
                codbarras = Strings.Left(codbarras, posicion - 1)
            End If
            lblSync.Text = "Buscando producto con código de barras " & codbarras
            Application.DoEvents()
            Dim Encontrado As Boolean = False
            'Referencia producto
            Dim DsProductos As DataSet = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE ean13= '" & Replace(codbarras, "'", "''") & "'")
            ' The file is deleted only when both lookups return no rows; a match in the attribute
            ' table alone is enough to keep it.
            If DsProductos.Tables(0).Rows.Count = 0 Then
                'buscamos en productos
                DsProductos = DATOS_TABLA("SELECT ean13 FROM tpv_productos WHERE ean13= '" & Replace(codbarras, "'", "''") & "'")
                If DsProductos.Tables(0).Rows.Count = 0 Then
                    'borramos el fichero a borrar
                    File.Delete(fichero)
                End If
            End If
            DsProductos = Nothing
            If flagDETENER Then Exit For
        Next
        ' This message also appears when the loop was left through flagDETENER.
        MessageBox.Show("Todas las fotos de productos no encontrados han sido borradas", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
error1:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes each .jpg whose name has no tpv_productos_tienda row for the current nTienda. Unlike
    ''' Borrar_Fotos_huerfanas, the suffix after an underscore is not stripped, so 111_2 is looked
    ''' up as 111_2.
    ''' </summary>
    Private Sub Borrar_Fotos_huerfanasTienda()
        Dim resp As Integer
        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Borrar fotos", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        Dim directorioRaiz As String = "C:\EvvoLin\LorroRex\Imagenes"
        On Error GoTo error1
        Dim fichero, ficheroborrar, codbarras As String
        For Each fichero In My.Computer.FileSystem.GetFiles(directorioRaiz, FileIO.SearchOption.SearchAllSubDirectories, "*.jpg")
            codbarras = System.IO.Path.GetFileNameWithoutExtension(fichero)
            lblSync.Text = "Buscando producto con código de barras " & codbarras
            Application.DoEvents()
            Dim Encontrado As Boolean = False
            'Referencia producto
            Dim DsProductos As DataSet = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda WHERE ean13= '" & Replace(codbarras, "'", "''") & "' AND tienda= '" & nTienda & "'")
            If DsProductos.Tables(0).Rows.Count = 0 Then
                File.Delete(fichero)
            End If
            DsProductos = Nothing
            If flagDETENER Then Exit For
        Next
        MessageBox.Show("Todas las fotos de productos no encontrados en la tienda han sido borradas", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
error1:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Removes leading and trailing spaces from product references. There is no error handler and
    ''' no flagDETENER check, so the loop always runs to the end or throws.
    ''' </summary>
    Private Sub BorrarEspacioReferencias()
        Dim resp As Integer

        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Borrar espacios en referencia", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        Dim dsProductos As DataSet = DATOS_TABLA("SELECT referencia FROM tpv_productos ORDER BY referencia")
        Dim si_refe As String
        For Each rowProductos In dsProductos.Tables(0).Rows
            lblSync.Text = "Comprobando referencia " & rowProductos("referencia")
            Application.DoEvents()
            ' Empty references are skipped. Only a space at the first or last character triggers
            ' the update.
            If Len(rowProductos("referencia")) >= 1 Then
                Dim si_espacio As Boolean
                si_espacio = Strings.Left(rowProductos("referencia"), 1) = " " Or Strings.Right(rowProductos("referencia"), 1) = " "
                If si_espacio Then
                    si_refe = Trim(rowProductos("referencia"))
                    ' The update matches on the untrimmed value, so one statement fixes every row
                    ' sharing that reference. Later rows with the same value then match nothing.
                    ' The trimmed value is added first to fill the first placeholder.
                    dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET referencia= ? WHERE referencia= ?"
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@refe_nueva", si_refe)
                    dbCommand.Parameters.AddWithValue("@refe", rowProductos("referencia"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                    lblSync.Text = "Renombrando referencia " & rowProductos("referencia")
                    Application.DoEvents()
                End If
            End If
        Next
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes in three passes: first products with no tpv_productos_tienda row on id, together
    ''' with their attributes; then attributes whose ean13 has no tienda row; then combinations no
    ''' longer referenced by any attribute. The combination pass runs last so it also sees
    ''' combinations freed by the first two passes.
    ''' </summary>
    Private Sub BorrarIDInutiles()
        Dim resp As Integer
        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Borrar productos que no estén en tiendas", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        Dim dsDatos As DataSet
        dsDatos = DATOS_TABLA("SELECT P.id AS P_ID, P.nombre AS NOM FROM tpv_productos P " & _
      "LEFT JOIN tpv_productos_tienda PT ON P.id = PT.id " & _
      "WHERE PT.id IS NULL ORDER BY P.nombre")
        For Each Producto In dsDatos.Tables(0).Rows
            lblSync.Text = "Borrando producto " & Producto("NOM")
            dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id=" & Producto("P_ID")
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto=" & Producto("P_ID")
            dbCommand.ExecuteNonQuery()

            ' Stopping jumps to fin, which skips the completion label but still arms the timer and
            ' leaves the later passes undone.
            If flagDETENER Then GoTo fin
        Next

        dsDatos = Nothing
        dsDatos = DATOS_TABLA("SELECT PA.ean13 AS PA_EAN, PA.descripcion AS NOM FROM tpv_productos_atributos PA " & _
        "LEFT JOIN tpv_productos_tienda PT ON PA.ean13 = PT.ean13 " & _
        "WHERE PT.ean13 IS NULL ORDER BY PA.descripcion")
        For Each Producto In dsDatos.Tables(0).Rows
            lblSync.Text = "Borrando atributo " & Producto("NOM")
            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE ean13= ?"
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@ean13", Producto("PA_EAN"))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()

            Application.DoEvents()

            If flagDETENER Then GoTo fin
        Next

        dsDatos = Nothing
        dsDatos = DATOS_TABLA("SELECT PC.id_combinacion AS PC_COMBI FROM tpv_productos_combinacion PC " & _
        "LEFT JOIN tpv_productos_atributos PA ON PC.id_combinacion = PA.id_combinacion " & _
        "WHERE PA.id_combinacion IS NULL ORDER BY PC.id_combinacion DESC")

        ' Each pass re-queries after the previous deletions, so the result reflects the rows
        ' removed so far.
        For Each Producto In dsDatos.Tables(0).Rows
            lblSync.Text = "Borrando combinación " & Producto("PC_COMBI")
            dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion=" & Producto("PC_COMBI")
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            If flagDETENER Then GoTo fin
        Next

        dsDatos = Nothing
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
fin:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies name and descriptions from the PrefijoBDAPS product tables into tpv_productos.
    ''' Products are matched by shared attribute ean13, so a product with several matching
    ''' attributes is updated once per match.
    ''' </summary>
    Private Sub Sincronizar_Metas()
        Dim resp As Integer
        resp = MessageBox.Show("¿Seguro que desea realizar esta operación?", "Sincronización de datos META", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resp = vbNo Then
            Me.Close()
            Exit Sub
        End If
        'REALIZAMOS LA SINCRONIZACION
        Dim dsProductos As DataSet = DATOS_TABLA("SELECT P.referencia AS REF, P.nombre AS NOM, P.id AS ID_P, PSA.id_product AS ID_PS FROM tpv_productos_atributos PA " & _
                                                "INNER JOIN " & PrefijoBDAPS & "_product_attribute PSA ON PA.ean13 = PSA.ean13 " & _
                                                "LEFT JOIN tpv_productos P ON PA.id_producto = P.id")
        For Each rowProductos In dsProductos.Tables(0).Rows
            lblSync.Text = "Sincronizando " & rowProductos("NOM")
            Application.DoEvents()
            Dim dsProductosPS As DataSet = DATOS_TABLA("SELECT description, description_short, name FROM " & PrefijoBDAPS & _
                                                       "_product_lang WHERE id_product= " & rowProductos("ID_PS"))
            ' Only the first language row is used; products without one keep their current texts.
            If dsProductosPS.Tables(0).Rows.Count > 0 Then
                Dim rowProductosPS As DataRow = dsProductosPS.Tables(0).Rows(0)
                ' Lowercases the HTML, then drops "</p><p>", turns "<p>" into CRLF and drops
                ' "</p>". For example, "<p>hola</p><p>mundo</p>" becomes CRLF followed by
                ' "holamundo", so adjacent paragraphs merge with no separator.
                Dim descripcion As String = Replace(Replace(Replace(LCase(rowProductosPS("description")), "</p><p>", ""), "<p>", Chr(13) & Chr(10)), "</p>", "")
                Dim descripcion_corta As String = Replace(Replace(Replace(LCase(rowProductosPS("description_short")), "</p><p>", ""), "<p>", Chr(13) & Chr(10)), "</p>", "")
                dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET descripcion= ?" & _
                ",descripcion_corta= ?" & _
                ",titulo= ?" & _
                ",meta_titulo= ?" & _
                ",meta_descripcion= ? " & _
                "WHERE id= " & rowProductos("ID_P")
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@descripcion", descripcion)
                ' The short description gets " - Ref.: " plus the reference appended, while
                ' meta_descripcion at the fifth placeholder receives it without that suffix.
                dbCommand.Parameters.AddWithValue("@descripcion_corta", descripcion_corta & " - Ref.: " & rowProductos("REF"))
                dbCommand.Parameters.AddWithValue("@titulo", rowProductosPS("name"))
                ' The meta title is the lowercased name, a space and the reference. For example,
                ' "Mesa" with reference A1 gives "mesa A1".
                dbCommand.Parameters.AddWithValue("@meta_titulo", LCase(rowProductosPS("name")) & " " & rowProductos("REF"))
                dbCommand.Parameters.AddWithValue("@meta_descripcion", descripcion_corta)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            End If
            If flagDETENER Then GoTo fin
        Next

        dsProductos = Nothing
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
' Reached both on normal completion and when flagDETENER stops the loop. In the stopped case the
' completion label is not set.
fin:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

End Class
