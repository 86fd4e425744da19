' Rounds prices up by one cent when their formatted text ends in 99, first for tpv_productos rows
' and then for tpv_productos_atributos rows, sending one UPDATE per matching row through the
' shared dbCommand. Progress is shown in lblSync, and at the end FlagReloj is set to 2 and Timer1
' is started.
Imports System.Data.Odbc
Imports System.Data
Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    Private Sub Preciosa000()
        ' ------ Redondear el precio de los productos
        Dim Resultado As DataSet = DATOS_TABLA("SELECT precio, nombre, id FROM tpv_productos ORDER BY nombre")
        Dim PpRedondeo As Double
        Dim parteentera As String
        If Resultado.Tables(0).Rows.Count > 0 Then
            For Each Registro As Object In Resultado.Tables(0).Rows
                lblSync.Text = "Comprobando precio de " & Registro("nombre")
                ' DoEvents lets the label repaint while the loop runs.
                Application.DoEvents()
                parteentera = Format(Registro("precio"), Formato2).ToString
                ' Only the last two characters of the Formato2 text are tested, so a price of 4.99
                ' becomes 4.99 + 0.01 = 5.00.
                If Strings.Right(parteentera, 2) = "99" Then
                    PpRedondeo = Registro("precio") + 0.01
                    dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET precio=" & MySqlNumero(PpRedondeo) & " WHERE id=" & Registro("id")
                    dbCommand.ExecuteNonQuery()
                End If
            Next
        End If
        Resultado = DATOS_TABLA("SELECT precio, descripcion, id_producto, id_combinacion FROM tpv_productos_atributos ORDER BY id_producto")
        If Resultado.Tables(0).Rows.Count > 0 Then
            For Each Registro As Object In Resultado.Tables(0).Rows
                lblSync.Text = "Comprobando precio de " & Registro("descripcion")
                Application.DoEvents()
                parteentera = Format(Registro("precio"), Formato2).ToString
                If Strings.Right(parteentera, 2) = "99" Then
                    PpRedondeo = Registro("precio") + 0.01
                    ' Combination rows are matched by id_combinacion, so each combination is
                    ' updated on its own.
                    dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET precio=" & MySqlNumero(PpRedondeo) & " WHERE id_combinacion=" & Registro("id_combinacion")
                    dbCommand.ExecuteNonQuery()
                End If
            Next
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        ' FlagReloj is set before the timer is enabled, so the 2000 ms tick sees the value 2.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub


End Class
