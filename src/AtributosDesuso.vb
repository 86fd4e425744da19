' Lists product attribute combinations against the current store nTienda: either those with no row
' in tpv_productos_tienda for that store, or those that have one. The user can check rows to
' delete them from the database or insert them into a chosen store. Both loaders fill ListView1
' with a fixed column layout that the other handlers read by index: subitem 5 is the EAN13, 6 the
' quantity and 7 the combination id. The loaders and the delete loop call Application.DoEvents per
' row, so button clicks are handled mid-run and btnDetener can end a load through FlagParar.
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Public Class AtributosDesuso

    ''' <summary>
    ''' Set by btnDetener while a loader pumps events; each loader resets it on start and when
    ''' honouring it, so an earlier click cannot cancel the next load.
    ''' </summary>
    Dim FlagParar As Boolean

    Private Sub AtributosDesuso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CARGAR_CB_TIENDAS(cbTiendas)
        ' With a single store the combo is preselected, so btnIntroducirTienda can insert without
        ' the user picking one.
        If cbTiendas.Items.Count = 1 Then
            cbTiendas.SelectedIndex = 0
        End If
    End Sub

    Private Sub Cargar_Productos()
        Dim dsDatos As DataSet

        ListView1.Items.Clear()
        FlagParar = False

        lblAviso.Text = "Espere. Cargando datos ..."
        Application.DoEvents()

        ' The store test sits in the LEFT JOIN's ON clause, so every attribute row comes back and
        ' TIENDA is null when its EAN13 has no row for nTienda; if store A holds EAN 123 but not
        ' 456, only 456 is listed below.
        dsDatos = DATOS_TABLA("SELECT PA.id_producto AS ID, PA.id_combinacion AS ID_COMBI, PA.descripcion AS ATTR, PA.ean13 AS EAN13, PA.cantidad AS CANTIDAD, P.referencia AS REF, P.nombre AS NOMBRE, PT.tienda AS TIENDA FROM tpv_productos_atributos PA LEFT JOIN tpv_productos P ON PA.id_producto = P.id LEFT JOIN tpv_productos_tienda PT ON PA.ean13 = PT.ean13 AND PT.tienda= '" & MySqlHelper.EscapeString("" & nTienda) & "'")

        Dim dsRow As Object
        Dim li As ListViewItem

        Dim cont As Integer

        If dsDatos.Tables(0).Rows.Count > 0 Then

            For Each dsRow In dsDatos.Tables(0).Rows

                If IsDBNull(dsRow("TIENDA")) Then   ' Filtramos, los que no hay fecha en tpv_productos_tienda, son los que cargamos
                    li = New ListViewItem
                    li = New ListViewItem("")
                    li.SubItems.Add(dsRow("ID"))
                    li.SubItems.Add("" & dsRow("REF"))
                    li.SubItems.Add("" & dsRow("NOMBRE"))
                    li.SubItems.Add("" & dsRow("ATTR"))
                    li.SubItems.Add(dsRow("EAN13"))
                    ' This is the attribute's own quantity, which btnIntroducirTienda later copies
                    ' into the store row.
                    li.SubItems.Add(dsRow("CANTIDAD"))
                    li.SubItems.Add(dsRow("ID_COMBI"))
                    li.SubItems.Add("")
                    ListView1.Items.Add(li)
                End If
                ' The counter includes rows skipped by the filter, so it shows progress over the
                ' whole query result.
                cont += 1
                lblAviso.Text = CStr(cont)
                Application.DoEvents()

                If FlagParar Then
                    FlagParar = False
                    ' Stopping leaves the partial list without the colorearListView pass.
                    Exit Sub
                End If
            Next
        End If
        colorearListView(ListView1)
    End Sub

    Private Sub Cargar_Todos()
        Dim dsDatos As DataSet
        Dim cont As Integer

        On Error GoTo salir
        ListView1.Items.Clear()
        FlagParar = False

        lblAviso.Text = "Espere. Cargando datos ..."
        Application.DoEvents()

        ' Here the store test is in WHERE, so unmatched rows are dropped and only attributes
        ' already in nTienda are listed, with the store's quantity rather than the attribute's.
        dsDatos = DATOS_TABLA("SELECT PA.id_producto AS ID, PA.id_combinacion AS ID_COMBI, PA.descripcion AS ATTR, PA.ean13 AS EAN13, P.referencia AS REF, P.nombre AS NOMBRE, PT.cantidad AS CANTIDAD FROM tpv_productos_atributos PA LEFT JOIN tpv_productos P ON PA.id_producto = P.id LEFT JOIN tpv_productos_tienda PT ON PA.ean13 = PT.ean13 WHERE PT.tienda= '" & MySqlHelper.EscapeString("" & nTienda) & "'")

        Dim dsRow As Object
        Dim li As ListViewItem


        ' An empty result leaves the list cleared and skips colorearListView.
        If dsDatos.Tables(0).Rows.Count <= 0 Then Exit Sub

        For Each dsRow In dsDatos.Tables(0).Rows

            li = New ListViewItem
            li = New ListViewItem("")
            li.SubItems.Add(dsRow("ID"))
            li.SubItems.Add("" & dsRow("REF"))
            li.SubItems.Add("" & dsRow("NOMBRE"))
            li.SubItems.Add("" & dsRow("ATTR"))
            li.SubItems.Add(dsRow("EAN13"))
            If IsDBNull(dsRow("CANTIDAD")) Then
                li.SubItems.Add("")      '  permite desplazar 1 columna los datos
            Else
                li.SubItems.Add("" & dsRow("CANTIDAD"))
            End If
            ' The placeholder for a null quantity keeps ID_COMBI at subitem 7, the index
            ' Borrar_Productos and btnIntroducirTienda read.
            li.SubItems.Add(dsRow("ID_COMBI"))
            li.SubItems.Add("")
            ListView1.Items.Add(li)
            cont += 1
            lblAviso.Text = CStr(cont)
            Application.DoEvents()

            If FlagParar Then
                FlagParar = False
                Exit Sub
            End If
        Next
        colorearListView(ListView1)
        Exit Sub
salir:
        ' Any error jumps here and reports how many rows were added before it, keeping the partial
        ' list.
        MsgBox(Err.Description & " " & CStr(Err.Number) & "  Fila: " & CStr(cont))
    End Sub

    Private Sub Borrar_Productos()
        Dim cont As Integer

        If MessageBox.Show("¿Está seguro que desea borrar los atributos seleccionados definitivamente?. Esta operación es irreversible", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' These controls are disabled so the DoEvents calls in the loop cannot start a second
        ' delete or change the checks mid-run.
        btnDetener.Enabled = False
        btnBorrar.Enabled = False
        ckTodos.Enabled = False

        ' Walks backwards so removing an item only shifts items already visited; with items 0 to 4
        ' and 1 and 3 checked, removing 3 moves old item 4 to index 3 after it was handled, where
        ' a forward loop would skip it.
        For cont = ListView1.Items.Count - 1 To 0 Step -1

            If ListView1.Items(cont).Checked Then
                ' Borra los elementos de Combinaciones
                dbCommand.Parameters.Clear()
                ' Deletes the attribute rows with the combination id from subitem 7; the joined
                ' table adds no condition to the WHERE.
                dbCommand.CommandText = "DELETE ATR FROM tpv_productos_atributos ATR LEFT JOIN tpv_productos_combinacion C ON ATR.id_combinacion = C.id_combinacion WHERE ATR.id_combinacion= ?"
                dbCommand.Parameters.AddWithValue("@idcombi", ListView1.Items(cont).SubItems(7).Text)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                ' Borra de tpv_productos_tienda
                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE ean13= ?"
                ' This delete has no store condition, so the barcode's rows for every store are
                ' removed.
                dbCommand.Parameters.AddWithValue("@ean13", ListView1.Items(cont).SubItems(5).Text)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                ListView1.Items(cont).Remove()
            End If

            ' Progress shows the current index, counting down to 0.
            lblAviso.Text = CStr(cont)
            Application.DoEvents()
        Next
        colorearListView(ListView1)
        btnDetener.Enabled = True
        btnBorrar.Enabled = True
        ckTodos.Enabled = True
    End Sub

    Private Sub ckTodos_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTodos.CheckStateChanged
        Dim cont As Integer


        ' Checks or unchecks every row currently listed; rows loaded afterwards are not affected.
        If ckTodos.Checked Then
            For cont = 0 To ListView1.Items.Count - 1
                ListView1.Items(cont).Checked = True
            Next
        Else
            For cont = 0 To ListView1.Items.Count - 1
                ListView1.Items(cont).Checked = False
            Next
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Each click builds a new ascending comparer for the clicked column, and colorearListView
        ' runs again because the rows have moved.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' With no WHERE clause, every tpv_log row gets the current time in hora on each tick.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabling itself on the first tick makes Timer2 fire once per enable.
        Timer2.Enabled = False
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Borrar_Productos()
    End Sub

    Private Sub btnDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetener.Click
        FlagParar = True
    End Sub

    Private Sub btnIntroducirTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntroducirTienda.Click
        Dim dsDatos As DataSet
        Dim dtRow As DataRow
        Dim cont As Integer

        ' The inserted store name is taken from cbTiendas.Text, so a selection is required first.
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        For cont = 0 To ListView1.Items.Count - 1

            If ListView1.Items(cont).Checked Then

                ' Looks up the attribute and its product by combination id; only the first
                ' returned row is used.
                dsDatos = DATOS_TABLA("SELECT ATR.id_producto AS ID, ATR.ean13 AS EAN13, ATR.precio AS PRECIO, ATR.cantidad AS CANTIDAD, P.categoria AS CAT, P.nombre AS NOMBRE FROM tpv_productos_atributos ATR LEFT JOIN tpv_productos P ON ATR.id_producto = P.id WHERE id_combinacion= '" & MySqlHelper.EscapeString("" & ListView1.Items(cont).SubItems(7).Text) & "'")

                dtRow = dsDatos.Tables(0).Rows(0)
                lblAviso.Text = "Preparando " & dtRow("NOMBRE")

                '----   Introducción en tienda 
                dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & dtRow("ID") & ",ean13='" & MySqlHelper.EscapeString("" & dtRow("EAN13")) & "',nombre='" & MySqlHelper.EscapeString("" & dtRow("NOMBRE")) & "',cantidad=" & MySqlNumero(ListView1.Items(cont).SubItems(6).Text) & ",categoria=" & dtRow("CAT") & ",tienda='" & MySqlHelper.EscapeString("" & cbTiendas.Text) & "'"
                ' Id, EAN13, name and category come from the query, but the quantity comes from
                ' the list's subitem 6 through MySqlNumero.
                dbCommand.ExecuteNonQuery()

                ' Unchecking each inserted row means a second click does not insert it again.
                ListView1.Items(cont).Checked = False
            End If
        Next
        dsDatos = Nothing

        lblAviso.Text = "Operación realizada"
    End Sub

    Private Sub btnDesuso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargar.Click
        Cargar_Productos()
        btnIntroducirTienda.Enabled = True
    End Sub

    Private Sub btnCargarTodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarTodos.Click
        Cargar_Todos()
        ' Insert is offered only after Cargar_Productos; rows listed by Cargar_Todos already have
        ' a row in the store.
        btnIntroducirTienda.Enabled = False
    End Sub
End Class
