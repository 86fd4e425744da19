Imports System.Net
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports System.Text
Imports System.Globalization

Public Class sms

    ''' <summary>
    ''' Holds the recipient row being sent in btnEnviar_Click's loop. Its ForeColor is set green or
    ''' red from the gateway reply, so after a run the list shows the outcome for each recipient.
    ''' </summary>
    Private lwItemActual As ListViewItem


    ''' <summary>
    ''' Sends the message to every row of LvAgenda, one HTTP POST per row, after reading the gateway
    ''' credentials from tpv_parametros. lblLog doubles as the success counter, and comparing it
    ''' with the row count at the end picks the notice shown. The Finally block re-enables the
    ''' button whichever way the method exits.
    ''' </summary>
    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        Try
            ' The cleaned text is written back into the boxes so the user sees exactly what is
            ' sent; for example "Señor José" becomes "Senor Jose".
            txtMensaje.Text = RemoveDiacritics(txtMensaje.Text)
            txtRemitente.Text = RemoveDiacritics(txtRemitente.Text)
        Catch ex As Exception
            MessageBox.Show("Error quitando caracteres NO válidos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            If LvAgenda.Items.Count = 0 Then
                MessageBox.Show("No ha añadido ningún destinatario", "Error: ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim sLogin As String
            Dim sPass As String
            Dim sClient As String
            Dim sAccount As String


            ' If the table holds several rows, the loop overwrites the values each time, so the
            ' last row wins. With zero rows the four strings stay Nothing, VB's Trim turns them
            ' into "", and the blank check below stops the send.
            Dim tbUser As DataSet = DATOS_TABLA("SELECT LoginSMS, PassSMS, ClienteSMS, CuentaSMS FROM tpv_parametros")
            If tbUser.Tables(0).Rows.Count > 0 Then
                For Each row In tbUser.Tables(0).Rows
                    sLogin = row("LoginSMS").ToString
                    sPass = row("PassSMS").ToString
                    sClient = row("ClienteSMS").ToString
                    sAccount = row("CuentaSMS").ToString
                Next
            End If
            tbUser = Nothing

            ' If any one of the four parameters is empty or only spaces, the method aborts before
            ' any request is built.
            If Trim(sLogin) = "" OrElse Trim(sPass) = "" OrElse Trim(sClient) = "" OrElse Trim(sAccount) = "" Then
                MessageBox.Show("No ha configurado los parámetros de conexión", "Error  ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The button is disabled because Application.DoEvents inside the loop pumps messages,
            ' and a second click could otherwise start another send. lblLog is reset to 0 here
            ' because the loop increments it with CInt.
            btnEnviar.Enabled = False
            lblLogText.Visible = True
            lblLog.Text = 0
            lblLog.Visible = True

            For n = 0 To LvAgenda.Items.Count - 1
                lwItemActual = LvAgenda.Items(n)

                Dim WRequest As WebRequest = WebRequest.Create("https://gateway.sitconsulting.biz/ExternClients/MT_ClienteExterno.aspx")
                WRequest.Method = "POST"

                ' The number from the second column is prefixed with 34, so a stored 612345678 is
                ' posted as 34612345678. Every other field goes through Uri.EscapeDataString so
                ' that characters such as & or = in the message cannot split the form body.
                Dim Datos As String = _
                "login=" & Uri.EscapeDataString(sLogin) & _
                "&Destinations=34" & lwItemActual.SubItems(1).Text & _
                "&Password=" & Uri.EscapeDataString(sPass) & _
                "&idClient=" & Uri.EscapeDataString(sClient) & _
                "&idCuenta=" & Uri.EscapeDataString(sAccount) & _
                "&Text=" & Uri.EscapeDataString(txtMensaje.Text) & _
                "&Remitente=" & Uri.EscapeDataString(txtRemitente.Text)

                ' ContentLength has to be the byte count of the encoded body, so it is taken from
                ' the UTF-8 array and not from the string length.
                Dim DatosByte As Byte() = System.Text.Encoding.UTF8.GetBytes(Datos)
                WRequest.ContentType = "application/x-www-form-urlencoded"
                WRequest.ContentLength = DatosByte.Length
                Dim responseStream As Stream = WRequest.GetRequestStream()
                responseStream.Write(DatosByte, 0, DatosByte.Length)
                responseStream.Close()
                ' GetResponse throws a WebException on an error HTTP status. That lands in the
                ' outer Catch, which ends the loop and leaves the remaining rows uncoloured.
                Dim WResponse As WebResponse = WRequest.GetResponse()
                Dim dc As String = CType(WResponse, HttpWebResponse).StatusDescription

                ' The body is read only when the status description is "OK". Otherwise the row is
                ' neither coloured nor counted.
                If dc.ToUpper = "OK" Then
                    responseStream = WResponse.GetResponseStream()
                    Dim reader As New StreamReader(responseStream)
                    Dim result As String = reader.ReadToEnd()
                    ' A send counts only when "OK" appears after the first character of the reply.
                    ' "xOK" gives index 1, and 1 < 3 - 1, so it is green. A reply that begins with
                    ' "OK" gives index 0 and is red.
                    If result.Length > 0 AndAlso result.IndexOf("OK") > 0 AndAlso result.IndexOf("OK") < result.Length - 1 Then
                        lblLog.Text = CInt(lblLog.Text) + 1
                        lwItemActual.ForeColor = Color.Green
                    Else
                        lwItemActual.ForeColor = Color.Red
                    End If
                    reader.Close()
                    reader.Dispose()
                    reader = Nothing
                End If

                ' The response is closed on every iteration so the connection is released before
                ' the next POST. DoEvents lets the counter and row colours repaint between sends.
                responseStream.Close()
                WResponse.Close()
                responseStream.Dispose()
                responseStream = Nothing
                WResponse = Nothing
                Application.DoEvents()
            Next

            ' The success notice appears only if every row was counted. Any red or uncounted row
            ' produces the error notice.
            If CInt(lblLog.Text) = LvAgenda.Items.Count Then
                MessageBox.Show("Mensaje enviado correctamente", "Aviso: ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Ha habido errores en el envio", "Aviso: ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Rows processed before the exception keep their colours, so the list shows where
            ' sending stopped.
            MessageBox.Show("Ha habido errores en el envio" & ChrW(13) & ChrW(10) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnEnviar.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Enter is swallowed so the SMS text never gets a line break. Setting KeyChar to Chr(0)
    ''' cancels the typed character.
    ''' </summary>
    Private Sub txtMensaje_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMensaje.KeyPress
        If e.KeyChar = Chr(13) Then
            e.KeyChar = Chr(0)
        End If
        Select Case e.KeyChar
            Case Chr(13)
                e.KeyChar = Chr(0)
        End Select
    End Sub

    Private Sub txtMensaje_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMensaje.TextChanged
        ' Shows the characters remaining against 160. Longer text gives a negative value, for
        ' example 170 characters shows -10.
        lblContador.Text = 160 - Len(txtMensaje.Text)
    End Sub

    ''' <summary>
    ''' Replaces the list with clients from tpv_clientes ordered by name. Names are cut to 15
    ''' characters. Every "+34" is removed from Telefono1, and only results of exactly 9 characters
    ''' are kept: "+34612345678" becomes "612345678" and is added, while "91 234 56 78" has 12
    ''' characters and is skipped.
    ''' </summary>
    Private Sub Cargar_Agenda()
        Dim sMovil As String
        Dim sNombre As String
        Dim itmX As ListViewItem

        Try
            LvAgenda.Items.Clear()

            Dim tbUser As DataSet = DATOS_TABLA("SELECT Nombre, Telefono1 FROM tpv_clientes ORDER BY Nombre")
            If tbUser.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("No se introducirán registros con número de móvil incorrecto" & ChrW(13) & ChrW(10) & "Deben tener [9 caracteres]:    ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                For Each row In tbUser.Tables(0).Rows
                    If Len("" & row("Nombre").ToString) > 15 Then
                        sNombre = Microsoft.VisualBasic.Left(row("Nombre").ToString, 15)
                    Else
                        sNombre = "" & row("Nombre").ToString
                    End If
                    sMovil = Replace(row("Telefono1").ToString, "+34", "")
                    If Len(sMovil) = 9 Then
                        itmX = New ListViewItem()
                        itmX = New ListViewItem(sNombre)
                        itmX.SubItems.Add(sMovil)
                        LvAgenda.Items.Add(itmX)
                    End If
                Next
            End If
            colorearListView(LvAgenda)

            tbUser = Nothing

        Catch ex As Exception
            MessageBox.Show("Error de lectura de registro  " & ChrW(13) & ChrW(10) & ex.ToString, "Error :", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Sub

    Private Sub btnCargarAgenda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarAgenda.Click
        Cargar_Agenda()
    End Sub

    ''' <summary>
    ''' Manual entry requires a non-blank name and a phone of exactly 9 characters. The length is
    ''' taken on the raw text, spaces included, and digits are not checked.
    ''' </summary>
    Private Sub btnAnyadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnyadir.Click

        If Len(Trim(txtNombre.Text)) = 0 Then
            MessageBox.Show("Introduzca el nombre", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Len(txtMovil.Text) <> 9 Then
            MessageBox.Show("Teléfono incorrecto [9 caracteres]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim itmX As New ListViewItem
        itmX = New ListViewItem(txtNombre.Text)
        itmX.SubItems.Add(txtMovil.Text)
        LvAgenda.Items.Add(itmX)

        colorearListView(LvAgenda)

        txtNombre.Text = ""
        txtMovil.Text = ""
        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Enter in the name box moves to the phone box with its text selected. Enter there clicks
    ''' Añadir, which clears both boxes and refocuses the name, so entries can be made from the
    ''' keyboard alone.
    ''' </summary>
    Private Sub txtNombre_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNombre.KeyPress
        If e.KeyChar = Chr(13) Then
            txtMovil.Focus()
            txtMovil.SelectAll()
            e.Handled = True
        End If
    End Sub


    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

    End Sub

    Private Sub txtMovil_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMovil.KeyPress
        If e.KeyChar = Chr(13) Then
            btnAnyadir.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub lblLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Opens the link's data through the shell's default handler for it.
        Process.Start(e.Link.LinkData.ToString)
    End Sub

    Private Sub txtRemitente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemitente.TextChanged
        ' The sender field is counted against 11 characters, and the label shows what remains.
        lblContadorRemitente.Text = 11 - Len(Me.txtRemitente.Text)
    End Sub

    ''' <summary>
    ''' The credentials are queried again on every send, so changes saved in this dialog apply to
    ''' the next send without reloading the form.
    ''' </summary>
    Private Sub btnConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfiguracion.Click
        Dim frm As New Configuracion
        frm.ShowDialog()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Appends rows from sheet "Hoja1" of a chosen .xls file to LvAgenda through Excel automation,
    ''' without clearing it first. Rows with a wrong phone length or a blank name are reported and
    ''' skipped, and reading continues with the next row.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        If MessageBox.Show("Se va a importar un fichero excel. Formato del archivo: " & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & _
                        "Columna 1: NOMBRE [15 caracteres]" & ChrW(13) & ChrW(10) & _
                        "Columna 2: MOVIL [9 caracteres]" & ChrW(13) & ChrW(10) & _
                        "Sin cabeceras, desde la FILA 1" & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & _
                        "¿Desea importarlo en este momento?", "Formato Archivo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Dim ex As Microsoft.Office.Interop.Excel.Application
        Dim lRow, lCol As Integer
        Dim diagBusqueda As OpenFileDialog = New OpenFileDialog()

        With diagBusqueda
            .Title = "Seleccionar archivos excel"
            .Filter = "Todos los archivos (*.xls)|*.xls"
            'los archivos admitidos
            .Multiselect = False
            If .ShowDialog() = DialogResult.OK Then
                Me.txtDirPath.Text = .FileName
            Else
                Exit Sub
            End If
        End With


        Try
            Dim filename As String

            filename = Trim(txtDirPath.Text)
            If filename = "" Then
                MessageBox.Show("Seleccione archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Excel is created late-bound. Once created, the Finally block closes its workbooks,
            ' quits it and passes it to CerrarCOM, even after an error.
            ex = CreateObject("Excel.Application")

            ex.Workbooks.Open(filename)

            ex.Visible = False

            lRow = 1
            lCol = 1
            Dim nom As String
            Dim mo As String
            Dim itmX As ListViewItem

            pbarra.Visible = True
            Me.Cursor = Cursors.WaitCursor


            ' Column 2 is the stop condition, so the first row with a blank phone ends the import,
            ' even if that row has a name.
            Do While Trim(ex.Worksheets("Hoja1").Cells(lRow, 2).Value) <> ""
                nom = "" & ex.Worksheets("Hoja1").Cells(lRow, lCol).Value
                mo = "" & ex.Worksheets("Hoja1").Cells(lRow, lCol + 1).Value

                ' Truncation to 15 characters happens before the blank-name check, so a name is
                ' rejected only if it is blank after trimming.
                If Len(nom) > 15 Then
                    nom = Microsoft.VisualBasic.Left(nom, 15)
                End If

                ' The phone is checked trimmed, but the untrimmed value is what gets stored in the
                ' row.
                If Len(Trim(mo)) <> 9 Then
                    MessageBox.Show("Error en fila " & lRow & " Teléfono de longitud errónea [9 caracteres]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf Len(Trim(nom)) = 0 Then
                    MessageBox.Show("Error en fila " & lRow & " Falta nombre [15 caracteres]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    itmX = New ListViewItem
                    itmX = New ListViewItem(nom)
                    itmX.SubItems.Add(mo)
                    LvAgenda.Items.Add(itmX)
                End If
                lRow = lRow + 1
                ' The row total is not known in advance, so the bar only shows activity. It wraps
                ' back to 1 on reaching 100.
                pbarra.Value += 1
                If pbarra.Value >= 100 Then
                    pbarra.Value = 1
                End If
                Application.DoEvents()
            Loop

        Catch ex2 As System.Exception

            MsgBox(ex2.Message)

        Finally

            pbarra.Visible = False
            Me.Cursor = Cursors.Default

            If Not ex Is Nothing Then

                ex.Workbooks.Close()
                ex.Quit()
                CerrarCOM(ex)
                ex = Nothing

            End If

        End Try
    End Sub

    Private Sub LvAgenda_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvAgenda.DoubleClick
        ' SelectedItems(0) relies on the double-click having selected an item. Only that first
        ' selected row is removed.
        LvAgenda.SelectedItems(0).Remove()
        colorearListView(LvAgenda)
    End Sub

    ''' <summary>
    ''' Decomposes to FormD, which splits an accented letter into its base letter plus a combining
    ''' mark, drops every NonSpacingMark character and recomposes to FormC. For example, "ñ" becomes
    ''' "n" + U+0303, and only "n" remains.
    ''' </summary>
    Private Shared Function RemoveDiacritics(stIn As String) As String
        Dim stFormD As String = stIn.Normalize(NormalizationForm.FormD)
        Dim sb As New StringBuilder()

        For ich As Integer = 0 To stFormD.Length - 1
            Dim uc As UnicodeCategory = CharUnicodeInfo.GetUnicodeCategory(stFormD(ich))
            If uc <> UnicodeCategory.NonSpacingMark Then
                sb.Append(stFormD(ich))
            End If
        Next

        Return (sb.ToString().Normalize(NormalizationForm.FormC))
    End Function

End Class
