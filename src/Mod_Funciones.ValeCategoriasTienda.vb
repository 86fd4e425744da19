' Prints a voucher ticket and copies master product categories onto store products. Imprimir_Vale
' loads the printing parameters and the voucher by number. It queues header, total, optional
' customer and footer lines on a ticket, then prints it with the voucher's barcode. Any error is
' shown in a message box. Actualizar_Categorias_Tienda joins store products to master products and
' updates each store row whose category differs, reusing the shared losDATOS and dbCommand.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Partial Module Mod_Funciones

    Public Sub Imprimir_Vale(ByVal nVale As Integer)
        Dim parametros As New clsParametros
        Dim vale As clsVales
        Dim tckt As ticket
        Dim eDatos As DataSet

        tckt = New ticket
        ' Built before the Try, so an exception while loading the voucher escapes instead of
        ' reaching the message box.
        vale = New clsVales("", nVale, False)

        Try

            ' The logo loads only when a path is set; a file that cannot be read throws, is
            ' reported below, and nothing prints.
            If parametros.logoTicket <> "" Then
                tckt.HeaderImage = Image.FromFile(parametros.logoTicket)
            End If

            ' Trim skips header lines that are blank or hold only spaces, so the configured lines
            ' keep their order with no empty gaps.
            If Trim(parametros.Cabecera1) <> "" Then tckt.AnadirLineaCabeza(parametros.Cabecera1)
            If Trim(parametros.Cabecera2) <> "" Then tckt.AnadirLineaCabeza(parametros.Cabecera2)
            If Trim(parametros.Cabecera3) <> "" Then tckt.AnadirLineaCabeza(parametros.Cabecera3)
            If Trim(parametros.Cabecera4) <> "" Then tckt.AnadirLineaCabeza(parametros.Cabecera4)
            If Trim(parametros.Cabecera5) <> "" Then tckt.AnadirLineaCabeza(parametros.Cabecera5)

            tckt.AnadirLineaCabeza(" ")
            tckt.AnadirLineaCabeza(vale.Fecha.ToShortDateString() & " " & vale.Hora)

            tckt.AnadirLineaCabeza("Vale # " & vale.Vale)
            tckt.AnadirLineaCabeza("Le atendió: " & NOMBRE_VENDEDOR(vale.Vendedor))

            tckt.AnadirTotal("TOTAL", Format(vale.Total, Formato2mil))
            tckt.AnadirTotal("", "")

            ' A customer number of 0 means no customer; otherwise the name and a blank line go
            ' into the footer before the configured footer lines.
            If vale.Cliente <> 0 Then
                Dim cliente As New clsClientes(vale.Cliente, False)
                tckt.AnadeLineaAlPie(cliente.Nombre)
                tckt.AnadeLineaAlPie(" ")
                cliente = Nothing
            End If

            If Trim(parametros.Pie1) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie1)
            If Trim(parametros.Pie2) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie2)
            If Trim(parametros.Pie3) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie3)
            If Trim(parametros.Pie4) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie4)
            If Trim(parametros.Pie5) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie5)
            If Trim(parametros.Pie6) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie6)
            If Trim(parametros.Pie7) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie7)
            If Trim(parametros.Pie8) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie8)
            If Trim(parametros.Pie9) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie9)
            If Trim(parametros.Pie10) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie10)
            If Trim(parametros.Pie11) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie11)
            If Trim(parametros.Pie12) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie12)
            If Trim(parametros.Pie13) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie13)
            If Trim(parametros.Pie14) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie14)
            If Trim(parametros.Pie15) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie15)
            If Trim(parametros.Pie16) <> "" Then tckt.AnadeLineaAlPie(parametros.Pie16)

            With tckt

                ' Printing happens only here, after every header, total and footer line has been
                ' queued.
                tckt.ImprimeVale(parametros.Impresora, vale.CodigoBarras)

            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            parametros = Nothing
            tckt = Nothing
            eDatos = Nothing
        End Try
    End Sub

    Public Sub Actualizar_Categorias_Tienda()
        Dim dRow As Object

        ' The inner join skips store products that have no matching master row.
        losDATOS = DATOS_TABLA("SELECT PT.categoria AS CATPT, P.categoria AS CATP, PT.id AS IDPT FROM tpv_productos_tienda PT INNER JOIN tpv_productos P ON PT.id = P.id")
        If losDATOS.Tables(0).Rows.Count > 0 Then
            For Each dRow In losDATOS.Tables(0).Rows
                ' Example: a row with CATPT 3 and CATP 5 updates that store product to category 5,
                ' and equal values are left alone.
                If dRow("CATPT") <> dRow("CATP") Then
                    ' Cleared before each row so parameters from the previous update do not pile
                    ' up.
                    dbCommand.Parameters.Clear()
                    ' The placeholders are positional, so categoria must be added before id.
                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET categoria = ? WHERE id= ?"
                    dbCommand.Parameters.AddWithValue("@categoria", dRow("CATP"))
                    dbCommand.Parameters.AddWithValue("@id", dRow("IDPT"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If
            Next
        End If
        losDATOS = Nothing
        ' Shown even when no row needed updating.
        MessageBox.Show("Proceso terminado", "Actualización de categorías", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Module
