' Builds the label list in ListView2 from two sources, adding one row per unit to print. Typing a
' reference and pressing Enter loads that reference's products and their attribute variants,
' repeated by available stock. The reduced-price button loads every product of the current store
' (nTienda), repeated by stored quantity, and adds a discounted-price column. Both paths append to
' ListView2 without clearing it, so rows from earlier loads stay, and both recolour the list once
' loading ends.
Imports System.Data.SqlClient
Imports System.Math
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data.OleDb


Partial Public Class frmEtiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted SQL literal;
    ''' Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function EscaparSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub txtReferencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReferencia.KeyPress
        ' Chr(13) is the Enter key, so the search runs only when Enter is pressed.
        If e.KeyChar = Chr(13) Then
            If txtReferencia.Text = "" Then
                MessageBox.Show("Introduzca referencia", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim i As Integer
                Dim dsProductosAtributos As DataSet
                lblInfo.Text = "Espere, cargando datos ..."
                ' DoEvents lets the status label repaint before the blocking queries start.
                Application.DoEvents()
                ' Matches the reference exactly, so one reference can return several products.
                Dim dsProductos As DataSet = DATOS_TABLA("SELECT ean13, id, nombre, precio, referencia FROM tpv_productos WHERE referencia= '" & EscaparSQL(txtReferencia.Text) & "'")
                If dsProductos.Tables(0).Rows.Count > 0 Then
                    For Each pr In dsProductos.Tables(0).Rows
                        ' Each product's attribute rows are its variants, each with its own EAN13
                        ' and description.
                        dsProductosAtributos = DATOS_TABLA("SELECT ean13, descripcion FROM tpv_productos_atributos WHERE id_producto= " & pr("id"))
                        If dsProductosAtributos.Tables(0).Rows.Count > 0 Then
                            For Each pra In dsProductosAtributos.Tables(0).Rows
                                ' One identical row is added per unit in stock, so stock 3 gives
                                ' three rows and stock 0 or less gives none.
                                For i = 1 To STOCK_DISPONIBLE(pra("ean13"), "", nTienda)
                                    Dim itm As New ListViewItem
                                    itm = New ListViewItem(pra("ean13").ToString)
                                    itm.SubItems.Add(pr("nombre"))
                                    itm.SubItems.Add(pra("descripcion"))
                                    itm.SubItems.Add(Format(pr("precio"), Formato2))
                                    itm.SubItems.Add(pr("referencia"))
                                    ListView2.Items.Add(itm)
                                Next
                            Next
                        Else
                            ' With no variants, the product's own EAN13 is used and the
                            ' description column is left empty.
                            For i = 1 To STOCK_DISPONIBLE(pr("ean13"), "", nTienda)
                                Dim itm As New ListViewItem
                                itm = New ListViewItem(pr("ean13").ToString)
                                itm.SubItems.Add(pr("nombre"))
                                itm.SubItems.Add("")
                                itm.SubItems.Add(Format(pr("precio"), Formato2))
                                itm.SubItems.Add(pr("referencia"))
                                ListView2.Items.Add(itm)
                            Next
                        End If
                    Next
                    colorearListView(ListView2)
                End If
                dsProductos = Nothing
                dsProductosAtributos = Nothing

                lblInfo.Text = "Datos cargados ..."
                Application.DoEvents()
                txtReferencia.SelectAll()
                txtReferencia.Focus()
            End If
        End If
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        TipoEtiquetas = 4
    End Sub

    ''' <summary>
    ''' Rows from this handler carry a sixth column with the reduced price, which the reference
    ''' search does not add.
    ''' </summary>
    Private Sub btnRebajados_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRebajados.Click
        Dim dSQL As String
        ' The LEFT JOIN keeps products with no matching attribute row, leaving ATRIBUTOS and
        ' PVP_ATTR null for them.
        dSQL = "SELECT PT.ean13 AS EAN13, PT.id AS ID, PT.nombre AS NOMBRE, PT.cantidad AS CANTIDAD, " &
                    "P.referencia AS REFERENCIA, P.precio AS PVP_PROD, PA.descripcion AS ATRIBUTOS, " &
                    "PA.precio AS PVP_ATTR, PT.descuento AS DTO, PT.descuentoPVP as DTOPVP " &
                    "FROM tpv_productos_tienda PT " &
                    "INNER JOIN tpv_productos P ON PT.id = P.id " &
                    "LEFT JOIN tpv_productos_atributos PA ON PT.ean13 = PA.ean13 " &
                    "WHERE PT.tienda= '" & EscaparSQL(nTienda) & "' " &
                    "ORDER BY PT.nombre"

        Dim ds As DataSet = DATOS_TABLA(dSQL)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Object
            Dim dto As Integer
            Dim pvp As Double
            Dim desc As String
            Dim dtopvp As Double
            For Each dr As DataRow In ds.Tables(0).Rows
                ' A null description means no attribute row matched, so the product price is used
                ' instead of the attribute price.
                If IsDBNull(dr("ATRIBUTOS")) Then
                    pvp = dr("PVP_PROD")
                    desc = ""
                Else
                    pvp = dr("PVP_ATTR")
                    desc = dr("ATRIBUTOS")
                End If

                ' A DTOPVP of 0 means no fixed reduced price is set, so it is worked out from the
                ' percentage: PVP 20 with DTO 25 gives 20 − 5 = 15.
                If dr("DTOPVP") = 0 Then
                    dto = dr("DTO")
                    ' The result goes through Format with Formato2 and back to Double, so it keeps
                    ' only the precision that format shows before any optional rounding.
                    dtopvp = Format(pvp - pvp * (dto / 100), Formato2)
                    If RedondearDTO Then dtopvp = Redondeara099(dtopvp)
                Else
                    dtopvp = dr("DTOPVP")
                End If

                ' One row per unit of CANTIDAD, so a quantity of 2 gives two identical labels.
                For i = 1 To dr("CANTIDAD")
                    Dim itm As ListViewItem
                    itm = New ListViewItem
                    itm = New ListViewItem(dr("EAN13").ToString)
                    itm.SubItems.Add(dr("NOMBRE"))
                    itm.SubItems.Add(desc)
                    itm.SubItems.Add(Format(pvp, Formato2))
                    itm.SubItems.Add(dr("REFERENCIA"))
                    itm.SubItems.Add(Format(dtopvp, Formato2))
                    ListView2.Items.Add(itm)
                Next
                ' Shows the product just loaded as progress, and DoEvents repaints the button
                ' during the long loop.
                btnRebajados.Text = "Cargando " & dr("NOMBRE")
                Application.DoEvents()
            Next

            ' Colouring runs once, after every row has been added.
            colorearListView(ListView2)
            btnRebajados.Text = "Operación realizada"
        End If
        ds = Nothing
    End Sub

End Class
