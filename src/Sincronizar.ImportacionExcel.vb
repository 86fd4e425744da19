Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    Private Sub Importacion_Clientes_Excel()
        Importacion_Fichas_Excel(True)
    End Sub

    Private Sub Importacion_Proveedores_Excel()
        Importacion_Fichas_Excel(False)
    End Sub

    ''' <summary>
    ''' Asks for a workbook and adds one customer (or supplier) per row of its first sheet, from
    ''' row 2 until the first empty name in column C. The columns are those of the customer list
    ''' (Exportar_Listado_Clientes): A code (not read; each row takes the next free code), B NIF,
    ''' C name, D address, E address 2, F postcode, G town, H province, I country (kept in Fax),
    ''' J mail, K phone 1, L phone 2 and, for customers only, M points and N shop (MailContacto).
    ''' </summary>
    Private Sub Importacion_Fichas_Excel(ByVal EsCliente As Boolean)
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim Fila As Integer
        Dim vClave As Integer
        Dim eFicha As Object
        Dim Ds As DataSet

        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Archivos Excel (*.xls;*.xlsx)|*.xls;*.xlsx"
            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Try
            oExcel = New Excel.Application
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(OpenFileDialog1.FileName)
            oSheet = oBook.Worksheets(1)

            If EsCliente Then
                Ds = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")
            Else
                Ds = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            End If
            If IsDBNull(Ds.Tables(0).Rows(0).Item("MAXIMO")) Then vClave = 1 Else vClave = Ds.Tables(0).Rows(0).Item("MAXIMO") + 1

            Fila = 2
            While Trim("" & oSheet.Cells(Fila, 3).value) <> ""
                If EsCliente Then eFicha = New clsClientes(vClave, True) Else eFicha = New clsProveedores(vClave, True)
                If Trim("" & oSheet.Cells(Fila, 2).value) = "" Then eFicha.Nif = " " Else eFicha.Nif = Trim("" & oSheet.Cells(Fila, 2).value)
                eFicha.Nombre = Trim("" & oSheet.Cells(Fila, 3).value)
                eFicha.Direccion = "" & oSheet.Cells(Fila, 4).value
                eFicha.Direccion2 = "" & oSheet.Cells(Fila, 5).value
                eFicha.CPostal = "" & oSheet.Cells(Fila, 6).value
                eFicha.Poblacion = "" & oSheet.Cells(Fila, 7).value
                eFicha.Provincia = "" & oSheet.Cells(Fila, 8).value
                eFicha.Fax = "" & oSheet.Cells(Fila, 9).value
                eFicha.Mail = "" & oSheet.Cells(Fila, 10).value
                eFicha.Telefono1 = "" & oSheet.Cells(Fila, 11).value
                eFicha.Telefono2 = "" & oSheet.Cells(Fila, 12).value
                eFicha.FormaPago = "00"
                eFicha.TipoIva = 1
                If EsCliente Then
                    eFicha.VtosAgosto = 0
                    If IsNumeric(oSheet.Cells(Fila, 13).value) Then eFicha.Puntos = CInt(oSheet.Cells(Fila, 13).value)
                    eFicha.MailContacto = "" & oSheet.Cells(Fila, 14).value
                End If
                eFicha.GrabarNuevo()
                lblSync.Text = "Importando ... " & eFicha.Nombre
                Application.DoEvents()
                eFicha = Nothing

                vClave += 1
                Fila += 1
                If flagDETENER Then Exit While
            End While

            ' The counter is left at the next free code, as the other imports leave it.
            Dim eParam As New clsParametros
            If EsCliente Then
                eParam.NumeroCliente = vClave
                eParam.Aumentar_NumeroCliente()
            Else
                eParam.NumeroProveedor = vClave
                eParam.Aumentar_NumeroProveedor()
            End If
            eParam = Nothing

            lblSync.Text = "Operación concluida"
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            If oExcel IsNot Nothing Then
                oExcel.Quit()
                CerrarCOM(oExcel)
            End If
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
        End Try
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

End Class
