' Lets the user view and edit the application's settings: on load it lists the installed printers
' and then copies each value of a new clsParametros into the form's controls, and on save it
' copies the controls back onto another clsParametros and calls Grabar. Printers must be listed
' before the settings are read, because the active printer is selected by looking up its name
' among the combo box items. Stored on/off options are integers, where 1 means checked. Saving
' also updates program-wide variables such as ImpresoraActiva, TemporadaActual, EurosPuntos,
' TxcIVA and TxcRe, so the rest of the program sees the new values without reading them again.
Imports MySql.Data.MySqlClient
Imports LorroRex.Mod_Ctas_Bco

Partial Public Class Parametros
    Inherits System.Windows.Forms.Form

    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label

    Private Sub Parametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form at the left edge of the desktop, 75 pixels from the top.
        Me.DesktopLocation = New Point(0, 75)

        ' Must run before Leer_Parametros, which selects the active printer by its position in
        ' cbImpresoras.
        Leer_Impresoras()

        Leer_Parametros()
    End Sub

    Private Sub Leer_Impresoras()
        ' Adds each installed printer name in the order the system reports them.
        For n As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            Dim impresora As String = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(n)
            cbImpresoras.Items.Add(impresora)
        Next
    End Sub

    Private Sub Leer_Parametros()
        Dim P As New clsParametros()

        ' Boxes 00 to 04 hold the five IVA rates and boxes 05 to 09 the five RE rates;
        ' btnGuardar_Click uses the same pairing.
        PercentTextBox_00.PercentValue = P.TipoIva1
        PercentTextBox_01.PercentValue = P.TipoIva2
        PercentTextBox_02.PercentValue = P.TipoIva3
        PercentTextBox_03.PercentValue = P.TipoIva4
        PercentTextBox_04.PercentValue = P.TipoIva5
        PercentTextBox_05.PercentValue = P.TipoRE1
        PercentTextBox_06.PercentValue = P.TipoRE2
        PercentTextBox_07.PercentValue = P.TipoRE3
        PercentTextBox_08.PercentValue = P.TipoRE4
        PercentTextBox_09.PercentValue = P.TipoRE5


        ' Box 03 holds the till number while boxes 01 and 02 hold the customer and supplier
        ' numbers, so the box numbers do not follow field order.
        IntegerTextBox_00.IntegerValue = P.NumeroTicket
        IntegerTextBox_03.IntegerValue = P.NumeroCaja
        IntegerTextBox_01.IntegerValue = P.NumeroCliente
        IntegerTextBox_02.IntegerValue = P.NumeroProveedor

        logoTicket.ImageLocation = P.logoTicket

        ' Headers use boxes 01 to 05, footers use 06 to 11, 17, 18 and 20 to 27, and box 19 holds
        ' the season.
        TextBoxExt_01.Text = P.Cabecera1
        TextBoxExt_02.Text = P.Cabecera2
        TextBoxExt_03.Text = P.Cabecera3
        TextBoxExt_04.Text = P.Cabecera4
        TextBoxExt_05.Text = P.Cabecera5

        TextBoxExt_06.Text = P.Pie1
        TextBoxExt_07.Text = P.Pie2
        TextBoxExt_08.Text = P.Pie3
        TextBoxExt_09.Text = P.Pie4
        TextBoxExt_10.Text = P.Pie5
        TextBoxExt_11.Text = P.Pie6
        TextBoxExt_17.Text = P.Pie7
        TextBoxExt_18.Text = P.Pie8
        TextBoxExt_20.Text = P.Pie9
        TextBoxExt_21.Text = P.Pie10
        TextBoxExt_22.Text = P.Pie11
        TextBoxExt_23.Text = P.Pie12
        TextBoxExt_24.Text = P.Pie13
        TextBoxExt_25.Text = P.Pie14
        TextBoxExt_26.Text = P.Pie15
        TextBoxExt_27.Text = P.Pie16

        TextBoxExt_19.Text = P.Temporada

        ' The printer comes from the program-wide ImpresoraActiva rather than from P. If the name
        ' is not in the list, IndexOf returns -1 and the combo box is left with no selection.
        If Not ImpresoraActiva = "" Then
            cbImpresoras.SelectedIndex = cbImpresoras.Items.IndexOf(ImpresoraActiva)
        End If

        IntegerTextBox_04.IntegerValue = P.CopiasVale
        IntegerTextBox_05.IntegerValue = P.CopiasConTarjeta

        CurrencyTextBox_00.DecimalValue = P.EurosPuntos

        ' Only a stored value of 1 checks the box, so any other value is shown as unchecked.
        If P.SoloAlquiler = 1 Then
            ckAlquiler.Checked = True
        Else
            ckAlquiler.Checked = False
        End If

        If P.ReferenciaEnVentas = 1 Then
            ckRefEnVentas.Checked = True
        Else
            ckRefEnVentas.Checked = False
        End If

        If P.DobleTicket = 1 Then
            ckDobleTicket.Checked = True
        Else
            ckDobleTicket.Checked = False
        End If

        If P.Marcas = 1 Then
            ckMarcas.Checked = True
        Else
            ckMarcas.Checked = False
        End If

        If P.RedondeoDTO = 1 Then
            ckRedondearDTOs.Checked = True
        Else
            ckRedondearDTOs.Checked = False
        End If

        ' An unknown language gives -1 here, which clears the selection.
        cbIdioma.SelectedIndex = cbIdioma.Items.IndexOf(P.Idioma)

        P = Nothing
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Each value is written to P and, where one exists, to the matching program-wide variable.
    ''' Those variables are set before Grabar runs, so if Grabar throws they already hold the new
    ''' values while TxcIVA and TxcRe still hold the old ones.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim P As New clsParametros()

        P.TipoIva1 = PercentTextBox_00.PercentValue
        P.TipoIva2 = PercentTextBox_01.PercentValue
        P.TipoIva3 = PercentTextBox_02.PercentValue
        P.TipoIva4 = PercentTextBox_03.PercentValue
        P.TipoIva5 = PercentTextBox_04.PercentValue
        P.TipoRE1 = PercentTextBox_05.PercentValue
        P.TipoRE2 = PercentTextBox_06.PercentValue
        P.TipoRE3 = PercentTextBox_07.PercentValue
        P.TipoRE4 = PercentTextBox_08.PercentValue
        P.TipoRE5 = PercentTextBox_09.PercentValue

        P.NumeroTicket = IntegerTextBox_00.IntegerValue
        P.NumeroCaja = IntegerTextBox_03.IntegerValue

        P.NumeroCliente = IntegerTextBox_01.IntegerValue
        P.NumeroProveedor = IntegerTextBox_02.IntegerValue

        ' Backslashes become forward slashes, so C:\img\logo.jpg is stored as C:/img/logo.jpg. The
        ' path set by btnBorrarLogoTicket_Click is converted the same way here.
        P.logoTicket = Replace(logoTicket.ImageLocation.ToString(), "\", "/")

        P.Cabecera1 = TextBoxExt_01.Text
        P.Cabecera2 = TextBoxExt_02.Text
        P.Cabecera3 = TextBoxExt_03.Text
        P.Cabecera4 = TextBoxExt_04.Text
        P.Cabecera5 = TextBoxExt_05.Text

        P.Pie1 = TextBoxExt_06.Text
        P.Pie2 = TextBoxExt_07.Text
        P.Pie3 = TextBoxExt_08.Text
        P.Pie4 = TextBoxExt_09.Text
        P.Pie5 = TextBoxExt_10.Text
        P.Pie6 = TextBoxExt_11.Text
        P.Pie7 = TextBoxExt_17.Text
        P.Pie8 = TextBoxExt_18.Text
        P.Pie9 = TextBoxExt_20.Text
        P.Pie10 = TextBoxExt_21.Text
        P.Pie11 = TextBoxExt_22.Text
        P.Pie12 = TextBoxExt_23.Text
        P.Pie13 = TextBoxExt_24.Text
        P.Pie14 = TextBoxExt_25.Text
        P.Pie15 = TextBoxExt_26.Text
        P.Pie16 = TextBoxExt_27.Text

        P.Temporada = TextBoxExt_19.Text
        ' The current season changes at once, before the settings are written.
        TemporadaActual = TextBoxExt_19.Text

        ' A blank entry or the placeholder prompt counts as no printer, and an empty string is
        ' then stored both in P and in ImpresoraActiva.
        If Trim(cbImpresoras.Text) = "" Or cbImpresoras.Text = ">>> Seleccione impresora de tickets" Then
            P.Impresora = ""
            ImpresoraActiva = ""
        Else
            P.Impresora = cbImpresoras.Text
            ImpresoraActiva = cbImpresoras.Text
        End If

        P.CopiasVale = IntegerTextBox_04.IntegerValue
        P.CopiasConTarjeta = IntegerTextBox_05.IntegerValue

        P.EurosPuntos = CurrencyTextBox_00.DecimalValue
        EurosPuntos = CurrencyTextBox_00.DecimalValue

        ' The rental and discount-rounding options set Boolean program-wide flags, while the other
        ' options set integer flags of 1 or 0.
        If ckAlquiler.Checked = True Then
            P.SoloAlquiler = 1
            flagOcultarAlquiler = True
        Else
            P.SoloAlquiler = 0
            flagOcultarAlquiler = False
        End If

        If ckRefEnVentas.Checked = True Then
            P.ReferenciaEnVentas = 1
            RefEnVentas = 1
        Else
            P.ReferenciaEnVentas = 0
            RefEnVentas = 0
        End If

        If ckDobleTicket.Checked = True Then
            P.DobleTicket = 1
            TicketDoble = 1
        Else
            P.DobleTicket = 0
            TicketDoble = 0
        End If

        If ckMarcas.Checked = True Then
            P.Marcas = 1
            MarcasEnVentas = 1
        Else
            P.Marcas = 0
            MarcasEnVentas = 0
        End If

        If ckRedondearDTOs.Checked = True Then
            P.RedondeoDTO = 1
            RedondearDTO = True
        Else
            P.RedondeoDTO = 0
            RedondearDTO = False
        End If

        ' Puts the FechaSincronizacion value that P already holds into yyyy-MM-dd HH:mm:ss form
        ' before saving, without taking any value from the form.
        P.FechaSincronizacion = Format(P.FechaSincronizacion, "yyyy-MM-dd HH:mm:ss")

        P.Idioma = cbIdioma.Text

        P.Grabar()

        ' Slots 1 to 5 are filled from the values just saved, and slot 0 is never touched here.
        TxcIVA(1) = P.TipoIva1
        TxcIVA(2) = P.TipoIva2
        TxcIVA(3) = P.TipoIva3
        TxcIVA(4) = P.TipoIva4
        TxcIVA(5) = P.TipoIva5

        TxcRe(1) = P.TipoRE1
        TxcRe(2) = P.TipoRE2
        TxcRe(3) = P.TipoRE3
        TxcRe(4) = P.TipoRE4
        TxcRe(5) = P.TipoRE5

        P = Nothing

        ' Closes the form through the exit button's handler, which calls Me.Close.
        BtnSalir.PerformClick()
    End Sub

    Private Sub btnDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDir.Click

    End Sub

    Private Sub TextBoxExt_00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged
        ' Any edit in this box sets FlagErrorRuta, and nothing in this form clears it again.
        FlagErrorRuta = True
    End Sub

    ''' <summary>
    ''' Opens the chosen file only to check that it can be read. If it can, the picture box is
    ''' pointed at the path with forward slashes, and the stream is closed in Finally whether or not
    ''' an error occurred.
    ''' </summary>
    Private Sub btnFoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogoTicket.Click
        Dim myStream As System.IO.Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog

        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "jpg imágenes (*.jpg)|*.jpg"
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True


        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                myStream = openFileDialog1.OpenFile()
                If myStream IsNot Nothing Then
                    Dim direct As String
                    direct = openFileDialog1.FileName
                    logoTicket.ImageLocation = Replace(direct, "\", "/")
                    ' Processes pending window messages so the picture box can update before the
                    ' handler returns.
                    Application.DoEvents()
                End If
            Catch Ex As Exception
                MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
            Finally
                ' Comprobar si el fichero esta abierto. En tal caso, cerrarlo.
                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub btnBorrarLogoTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarLogoTicket.Click
        ' Shows the placeholder image from the program folder. Its backslashes are converted to
        ' forward slashes when the settings are saved.
        logoTicket.ImageLocation = Application.StartupPath & "\sin_imagen.jpg"
    End Sub

    Private Sub Label26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ckDobleTicket_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckDobleTicket.CheckStateChanged

    End Sub
End Class
