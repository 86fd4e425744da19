' Holds the reading side of the customer form: loading one customer into the controls, proposing
' the next code for a new one, clearing the screen, and filling ListView1 from a search.
' Leer_Cliente builds cCliente from clsClientes and copies its fields into the numbered text boxes
' and combos. It also records strCodigoCargado, which the points button later uses as the key of
' its UPDATE. Leer_Parametros and Limpiar_Pantalla prepare a new record. The event handlers clean
' the NIF, check it for duplicates, derive the accounting subaccount and change the points
' balance.
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Code of the customer last loaded by Leer_Cliente; it is only overwritten when the lookup
    ''' finds a record.
    ''' </summary>
    Private strCodigoCargado As String
    Private blnGrabadoOk As Boolean

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Lectura de Datos de Clientes
    ''' </summary>
    ''' <param name="Codigo"></param>
    ''' <remarks></remarks>
    Friend Sub Leer_Cliente(ByVal Codigo As String)

        ' Any exception is shown in a message box, and the controls stay as far as they were
        ' filled.
        Try

            ' Drops the previous instance before building a new clsClientes for the requested
            ' code.
            If Not IsNothing(cCliente) Then
                cCliente = Nothing
            End If

            'Lanzamos el constructor de la clase
            'False: El registro existe
            cCliente = New clsClientes(Codigo, False)

            ' When no customer matches, no control, flag or strCodigoCargado is touched, so the
            ' screen keeps what it showed before.
            If cCliente.ClienteExistente Then
                strCodigoCargado = Codigo
                'INFORMAMOS CONTROLES

                TextBoxExt_01.Text = cCliente.Nif
                TextBoxExt_02.Text = cCliente.Nombre

                TextBoxExt_03.Text = cCliente.Direccion
                TextBoxExt_04.Text = cCliente.Direccion2
                TextBoxExt_05.Text = cCliente.CPostal
                TextBoxExt_06.Text = cCliente.Poblacion
                TextBoxExt_07.Text = cCliente.Provincia
                TextBoxExt_08.Text = cCliente.Mail
                TextBoxExt_09.Text = cCliente.Telefono1
                TextBoxExt_10.Text = cCliente.Telefono2
                TextBoxExt_11.Text = cCliente.Fax

                ClaveFormaPago = cCliente.FormaPago
                ' The combo is selected by the payment form's name; if that name is not in the
                ' list, IndexOf returns -1 and the combo is left with no selection.
                cbFormasPago.SelectedIndex = cbFormasPago.Items.IndexOf(cCliente.NombreFormaPago)

                ClaveTipoIva = cCliente.TipoIva
                ' The stored VAT type value is used directly as the combo index, so it must match
                ' the item order of cbTiposIva.
                cbTiposIva.SelectedIndex = ClaveTipoIva

                IntegerTextBox_00.IntegerValue = cCliente.DiaPago1
                IntegerTextBox_01.IntegerValue = cCliente.DiaPago2
                IntegerTextBox_02.IntegerValue = cCliente.DiaPago3

                If cCliente.VtosAgosto = "N" Then
                    ckAgosto.Checked = True
                Else
                    ckAgosto.Checked = False
                End If

                TextBoxExt_12.Text = cCliente.Entidad
                TextBoxExt_13.Text = cCliente.Agencia
                TextBoxExt_14.Text = cCliente.Digito
                TextBoxExt_15.Text = cCliente.Cuenta

                If cCliente.FacturaMail = "S" Then
                    ckFE.Checked = True
                Else
                    ckFE.Checked = False
                End If

                TextBoxExt_16.Text = cCliente.NombreContacto
                TextBoxExt_17.Text = cCliente.MailContacto

                TextBoxExt_18.Text = cCliente.Telefono1Contacto
                TextBoxExt_19.Text = cCliente.Telefono2Contacto
                TextBoxExt_20.Text = cCliente.FaxContacto1

                TextBoxExt_22.Text = cCliente.CuentaContable

                ' The euro figure is the points times the euro value per point. For example, 150
                ' points at 0.05 shows "150 puntos acumulados." and 7.5 formatted with Formato2
                ' followed by €.
                lblPuntos.Text = cCliente.Puntos & " puntos acumulados. " & Format(cCliente.Puntos * cCliente.EurosPuntos, Formato2) & " €"
                CurrencyTextBox_00.DecimalValue = cCliente.EurosPuntos
                'FIN--------------------------------------------------------------------------------
                TextBoxExt_00.ReadOnly = True

                ' Both flags are cleared after every control is filled, so the loaded record
                ' starts unmodified and is treated as an existing record, not a new one.
                blnHayCambios = False
                blnNuevoRegistro = False

                TextBoxExt_01.Focus()
                TextBoxExt_01.SelectAll()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cargar Número de Cliente
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Leer_Parametros()

        Dim cParam As New clsParametros
        Dim Numero As Integer
        'Obtiene el maximo numero de cliente existente
        Dim losDatos As DataSet = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_clientes")

        ' MAX over an empty table returns one row holding DBNull, which gives 1 as the first code.
        With losDatos.Tables(0).Rows(0)
            If IsDBNull(.Item("MAXIMO")) Then
                Numero = 1
            Else
                Numero = .Item("MAXIMO") + 1
            End If
        End With

        ' The parameter acts as a floor. With a table maximum of 40 and NumeroCliente 100 the
        ' result is 100; with a maximum of 150 it is 151.
        If Numero < cParam.NumeroCliente Then Numero = cParam.NumeroCliente

        ' The code is zero-padded to six digits, for example 42 becomes "000042".
        TextBoxExt_00.Text = Format(Numero, "000000")
        cParam = Nothing

        ' Only the last four digits of the padded number are kept. For example, 12345 gives
        ' 4302345, while 7 gives 4300007.
        TextBoxExt_22.Text = "430" & Strings.Right(Format(Numero, "000000"), 4)

        TextBoxExt_01.Focus()
        TextBoxExt_01.SelectAll()
    End Sub

    ''' <summary>
    ''' Limpiar pantalla para nuevo registro
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Limpiar_Pantalla()

        Dim i As Integer

        ' Clears the 23 entries at indexes 0 through 22 of m_TextBoxExt.
        For i = 0 To 22
            m_TextBoxExt(i).Text = ""
        Next

        IntegerTextBox_00.IntegerValue = 0
        IntegerTextBox_01.IntegerValue = 0
        IntegerTextBox_02.IntegerValue = 0

        ClaveFormaPago = ""
        ClaveTipoIva = 0

        ckAgosto.Checked = False
        ckFE.Checked = False
        ' blnIgnora stays raised only while the default selections below are applied, and is
        ' lowered at the end.
        blnIgnora = True

        'Establecemos valores por defecto
        cbFormasPago.SelectedIndex = 0
        cbTiposIva.SelectedIndex = 0

        ' If "Contado" or the VAT text is not an item of its combo, IndexOf yields -1 and that
        ' combo ends with no selection.
        cbFormasPago.SelectedIndex = cbFormasPago.Items.IndexOf("Contado")
        cbTiposIva.SelectedIndex = cbTiposIva.Items.IndexOf("% Iva : 21,00 - % R.E. : 0,00 ")

        blnHayCambios = False
        blnIgnora = False
    End Sub

    ''' <summary>
    ''' Cargar datos a ListView1
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Cargar_Clientes()
        ' Maps the accented labels of cbCampo to the unaccented column names used in the WHERE
        ' clause.
        Dim cQueCampo As String = Nothing
        Dim lViewCliente As ListViewItem

        Try

            Select Case cbSelector.Text
                Case "Contenga"
                    'Construir la sentencia SELECT
                    Select Case cbCampo.Text
                        Case "Nombre" : cQueCampo = "Nombre"
                        Case "Dirección" : cQueCampo = "Direccion"
                        Case "Población" : cQueCampo = "Poblacion"
                        Case "Provincia" : cQueCampo = "Provincia"
                    End Select
                    ' "Contenga" wraps the escaped search text in % on both sides to match
                    ' anywhere, while "Empiece" below adds % only at the end to match a prefix.
                    sqlCadena = "SELECT * FROM tpv_clientes WHERE " & cQueCampo & " LIKE '%" & MySqlHelper.EscapeString(TextBoxExt_21.Text) & "%' ORDER BY Nombre"
                Case "Empiece"
                    Select Case cbCampo.Text
                        Case "Nombre" : cQueCampo = "Nombre"
                        Case "Dirección" : cQueCampo = "Direccion"
                        Case "Población" : cQueCampo = "Poblacion"
                        Case "Provincia" : cQueCampo = "Provincia"
                    End Select
                    sqlCadena = "SELECT * FROM tpv_clientes WHERE " & cQueCampo & " LIKE '" & MySqlHelper.EscapeString(TextBoxExt_21.Text) & "%' ORDER BY Nombre"
                Case "Ver todos"
                    sqlCadena = "SELECT * FROM tpv_clientes ORDER BY NOMBRE"
            End Select

            ' Replaces the shared losDATOS data set; the list is rebuilt from it after being
            ' emptied.
            losDATOS = DATOS_TABLA(sqlCadena)

            'Limpiar el ListView
            ListView1.Items.Clear()

            ' Each row gives one item with Codigo as its text and Nombre, CPostal, Poblacion and
            ' Provincia as sub-items, in that column order.
            For Each lFila As Object In losDATOS.Tables(0).Rows
                lViewCliente = New ListViewItem
                lViewCliente = New ListViewItem(lFila("Codigo").ToString)
                lViewCliente.SubItems.Add(lFila("Nombre").ToString)
                lViewCliente.SubItems.Add(lFila("CPostal").ToString)
                lViewCliente.SubItems.Add(lFila("Poblacion").ToString)
                lViewCliente.SubItems.Add(lFila("Provincia").ToString)
                ListView1.Items.Add(lViewCliente)
            Next lFila

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Facturación de Cliente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFacCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFacCliente.Click

    End Sub

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Strips hyphens and dots, so "12.345.678-Z" becomes "12345678Z" before the duplicate check.
    ''' </summary>
    Private Sub TextBoxExt_01_LostFocus(sender As Object, e As EventArgs) Handles TextBoxExt_01.LostFocus

        'Quitar guiones
        '--------------
        TextBoxExt_01.Text = Replace(TextBoxExt_01.Text, "-", "")
        'Quitar puntos
        '-------------
        TextBoxExt_01.Text = Replace(TextBoxExt_01.Text, ".", "")


        ' The check runs only for a new record. A non-empty result from CLIENTE_EXISTENTE means
        ' the NIF is already used. It only warns and does not block the entry.
        If blnNuevoRegistro Then
            Dim losDATOS As String = CLIENTE_EXISTENTE(TextBoxExt_01.Text)
            If losDATOS <> "" Then
                MessageBox.Show("Nif/Cif existente -- " & losDATOS, "Nif/Cif duplicado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same "430" plus last four digits rule as Leer_Parametros, but reads the code box.
    ''' It fills the box only when it is blank and the code has at least four characters, for
    ''' example "000123" gives "4300123".
    ''' </summary>
    Private Sub TextBoxExt_22_GotFocus(sender As Object, e As EventArgs) Handles TextBoxExt_22.GotFocus
        'Ponemos la cuenta de Subcuenta
        If Trim(TextBoxExt_22.Text) = "" Then
            If Len(TextBoxExt_00.Text) >= 4 Then
                TextBoxExt_22.Text = "430" & Strings.Right(TextBoxExt_00.Text, 4)
            End If
        End If
    End Sub

    Private Sub btnModificarPuntos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificarPuntos.Click

        ' cCliente is assigned by Leer_Cliente even when no customer matched, so the record must
        ' also be checked as existing.
        If Not IsNothing(cCliente) AndAlso cCliente.ClienteExistente Then

            Dim Puntos As Integer = cCliente.Puntos
            Dim destino As String = InputBox("Introduzca el nuevo saldo de puntos para " & cCliente.Nombre & vbCrLf &
                                             "Introduzca un número entero SIN decimales", "Cambio de saldo de puntos", CStr(Puntos), -1, -1)

            ' Cancelling the InputBox returns an empty string, which is not numeric, so nothing is
            ' changed.
            If Not IsNumeric(destino) Then Exit Sub
            Puntos = destino

            ' This UPDATE runs at once, apart from any save of the form, and keys on the code
            ' of the customer loaded into cCliente.
            sqlCadena = "UPDATE tpv_clientes FIELDS SET Puntos =" & Puntos & " WHERE Codigo='" & MySqlHelper.EscapeString(strCodigoCargado) & "'"
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

            ' The euro value uses the rate currently in CurrencyTextBox_00, not the one read with
            ' the customer.
            lblPuntos.Text = Puntos & " puntos acumulados. " & Format(Puntos * CurrencyTextBox_00.DecimalValue, Formato2) & " €"

        End If

    End Sub

    Private Sub TextBoxExt_17_DoubleClick(sender As Object, e As EventArgs) Handles TextBoxExt_17.DoubleClick  'Mail del Contacto
        ' A double-click replaces the contact mail text with the value of nTienda.
        Me.TextBoxExt_17.Text = nTienda
    End Sub

    Private Sub TextBoxExt_17_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_17.TextChanged

    End Sub

    Private Sub CurrencyTextBox_00_TextChanged(sender As Object, e As EventArgs) Handles CurrencyTextBox_00.TextChanged

    End Sub

#End Region

End Class
