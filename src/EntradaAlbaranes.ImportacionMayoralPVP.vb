Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Type
Imports System.Math
Imports System.Data
Imports System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient


Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing becomes an empty string. The escaped text is only meant to sit inside single-quoted
    ''' SQL literals.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(valor)
    End Function

    Private Sub btnAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAplicar.Click

        ' If neither option is checked, the flag keeps its previous value.
        If rdCrearTienda.Checked Then FlagCrearEnTienda = True
        If rdCrear.Checked Then FlagCrearEnTienda = False

        Crear_Productos()

    End Sub

    ''' <summary>
    ''' Reads a fixed-width delivery note, one product per line. It fills tpv_albaranes and the
    ''' list.
    ''' </summary>
    Public Sub Guardar_ArticulosMayoral(ByVal rutaFile As String)

        On Error GoTo Err_DISMAY

        Dim posi As Integer = 1

        Dim Proveedor As String
        Dim Nombre, Ean13, refProveedor, cat, categoria, Color, Talla, Cadena, Stocks, strCoste, sqlInsertar As String
        Dim Coste, PVPcat, PrecioVenta As Double
        Dim categorias As clsCategorias
        Dim numCat, enteroLeido As Integer
        Dim RegCategoria As DataRow

        ' This is the file name without folder or extension: "C:\in\MAYORAL.txt" gives start 7 and
        ' length 14 - 6 - 1 = 7, so "MAYORAL".
        Proveedor = Mid(rutaFile, InStrRev(rutaFile, "\", -1) + 1, InStrRev(rutaFile, ".") - InStrRev(rutaFile, "\") - 1)

        For Each linea As String In File.ReadLines(rutaFile, Encoding.Default)

            ' The file is read with the system ANSI code page, so UTF-8 accented letters arrive as
            ' two characters. These replacements map them back.
            Cadena = Replace(linea, "Ã±", "ñ")
            Cadena = Replace(Cadena, "Ã¡", "á")
            Cadena = Replace(Cadena, "Ã©", "é")
            Cadena = Replace(Cadena, "Ã" & ChrW(173), "í")
            Cadena = Replace(Cadena, "Ã³", "ó")
            Cadena = Replace(Cadena, "Ãº", "ú")
            Cadena = Replace(Cadena, "Ã¯", "ï")
            Cadena = Replace(Cadena, "Ã¼", "ü")

            'REFERENCIA
            refProveedor = Mid(Cadena, 1, 5)
            ' A numeric reference loses its leading zeros, so "00123" becomes "123".
            ' Guardar_PVPMayoral normalises the same way, so the lookup by Codart matches.
            If IsNumeric(refProveedor) Then
                Dim numero As Integer = Integer.Parse(refProveedor)
                refProveedor = numero.ToString
            End If

            'categoria

            cat = Trim(Mid(Cadena, 6, 3))
            Talla = Trim(Mid(Cadena, 9, 3))
            categoria = Trim(Mid(Cadena, 12, 1))
            ' A line whose colour code, cost or quantity cannot be read is skipped.
            If Not IsNumeric(cat) OrElse Not Integer.TryParse(Trim(Mid(Cadena, 54, 5)), enteroLeido) _
                OrElse (Len(Cadena) >= 74 AndAlso Not Double.TryParse(Trim(Mid(Cadena, 74, 5)), PVPcat)) Then Continue For
            ' The one-character code at column 12 picks the category name. Any other code,
            ' including a blank, falls back to "General".
            Select Case categoria
                Case Is = "1"
                    categoria = "Canastilla niño"
                Case Is = "2"
                    categoria = "Canastilla niña"
                Case Is = "3"
                    categoria = "Baby niño"
                Case Is = "4"
                    categoria = "Baby niña"
                Case Is = "5"
                    categoria = "Mini niño"
                Case Is = "6"
                    categoria = "Mini niña"
                Case Is = "7"
                    categoria = "nk"
                Case Is = "8"
                    categoria = "Miss"
                Case Else
                    categoria = "General"
            End Select

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & TextoSQL(categoria) & "'")
            ' An unknown category name is created with id MAX(id)+1, or 1 when the table is empty.
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                RegCategoria = losDATOS.Tables(0).Rows(0)

                If IsDBNull(RegCategoria.Item("MAXIMO")) Then
                    numCat = 1
                Else
                    numCat = RegCategoria.Item("MAXIMO") + 1
                End If

                losDATOS = Nothing
                categorias = New clsCategorias(numCat, categoria, 1, True)
                categorias.GrabarNuevo()
                categorias = Nothing

            Else
                RegCategoria = losDATOS.Tables(0).Rows(0)
                numCat = RegCategoria.Item("id")

            End If

            'COLOR

            Color = Trim(Mid(Cadena, 15, 10))

            'NOMBRE

            Nombre = Trim(Mid(Cadena, 25, 29))

            ' Quotes in names are replaced with ´, so the list and the database show ´ in their
            ' place.
            Nombre = Replace(Nombre, "'", "´")

            Nombre = Replace(Nombre, Chr(34), "´")
            strCoste = Trim(Mid(Cadena, 54, 5))
            ' Cost is given in hundredths, so "01250" gives 1250 / 100 = 12.5.
            Coste = Format(Integer.Parse(strCoste) / 100, "#0.#0")

            Ean13 = Trim(Mid(Cadena, 59, 13))
            Stocks = Trim(Mid(Cadena, 72, 2))
            ' From here on, categoria holds the category id as text, not its name.
            ' NOMBRE_CATEGORIA(CInt(categoria)) below relies on this.
            categoria = CStr(numCat)

            lblProgreso.Text = "Preparando producto ... " & refProveedor & " " & Nombre
            ' This lets the label repaint inside the long loop. Any clicks queued by the user are
            ' also handled here.
            Application.DoEvents()

            COLORES_MAYORAL(CInt(cat), Color, 1)

            ' Lines shorter than 74 characters have no value at columns 74-78, so 0 is stored in
            ' cantidad.
            If Len(Cadena) < 74 Then
                PVPcat = 0
            Else
                PVPcat = Double.Parse(Trim(Mid(Cadena, 74, 5)))
            End If

            ' The sale price comes from tpv_mayoral_precios, so the price file must be imported
            ' first. A reference with no price row gets a PVP of 0.
            losDATOS = DATOS_TABLA("SELECT PVP FROM tpv_mayoral_precios WHERE Codart = '" & TextoSQL(refProveedor) & "'")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                RegCategoria = losDATOS.Tables(0).Rows(0)

                PrecioVenta = RegCategoria.Item("PVP")
            Else
                PrecioVenta = 0
            End If

            losDATOS = Nothing

            ' Every row is stored with tipoiva=1 and empty descriptions and photos. The insert
            ' runs before the list row is added, so each listed row is already stored.
            sqlInsertar = "INSERT INTO tpv_albaranes SET proveedor= '" & TextoSQL(TextBoxExt_00.Text) & "',albaran='" & TextoSQL(TextBoxExt_01.Text) _
            & "',fecha='" & FechaMySQL(Fecha.Value.Date) _
            & "',tienda='" & TextoSQL(cbTiendas.Text) _
            & "',ean13='" & TextoSQL(Ean13) & "',referencia='" & TextoSQL(refProveedor) & "',nombre='" & TextoSQL(Nombre) & "',coste=" & MySqlNumero(Coste) & ",pvp=" _
            & MySqlNumero(PrecioVenta) & ",tipoiva=1,categoria='" & TextoSQL(categoria) & "',cantidad=" & MySqlNumero(PVPcat) & ",color='" & TextoSQL(Color) & "',talla='" _
            & TextoSQL(Talla) & "',descripcion_corta= '',descripcion='',fotos=''"

            dbCommand.CommandText = sqlInsertar
            dbCommand.ExecuteNonQuery()

            Dim Datos As New ListViewItem

            Datos = New ListViewItem(TextBoxExt_00.Text)
            Datos.SubItems.Add(TextBoxExt_01.Text)
            Datos.SubItems.Add(Fecha.Value.Date)
            Datos.SubItems.Add(cbTiendas.Text)
            Datos.SubItems.Add(Ean13)
            Datos.SubItems.Add(refProveedor)
            Datos.SubItems.Add(Nombre)
            Datos.SubItems.Add(Format(Coste, Formato3))
            Datos.SubItems.Add(Format(PrecioVenta, Formato3))
            Datos.SubItems.Add(1)
            Datos.SubItems.Add(NOMBRE_CATEGORIA(CInt(categoria)))
            Datos.SubItems.Add(PVPcat)
            Datos.SubItems.Add(Color)
            Datos.SubItems.Add(Talla)

            ListView1.Items.Add(Datos)

        Next

        colorearListView(ListView1)

        lblProgreso.Text = "Artículos preparados correctamente"
        Application.DoEvents()

        Exit Sub

Err_DISMAY:

        ' Lines whose colour code, cost or quantity cannot be read are skipped in the loop. Any
        ' other error ends the import and shows its message and number; rows already inserted
        ' stay in tpv_albaranes.
        MsgBox(Err.Description & " " & Err.Number)


    End Sub

    Private Sub Guardar_PVPMayoral(ByVal rutaFile As String)

        On Error GoTo Err_DISMAY

        Dim refProveedor, Proveedor As String
        Dim PVP As Double
        Dim centimos As Integer

        Proveedor = Mid(rutaFile, InStrRev(rutaFile, "\", -1) + 1, InStrRev(rutaFile, ".") - InStrRev(rutaFile, "\") - 1)


        For Each Linea As String In File.ReadLines(rutaFile)

            refProveedor = Strings.Left(Linea, 5)

            If IsNumeric(refProveedor) Then
                Dim numero As Integer = Integer.Parse(refProveedor)
                refProveedor = numero.ToString
            End If

            ' The price is the last 7 characters, in hundredths: "0001995" gives 19.95.
            ' A line whose price cannot be read is skipped.
            If Not Integer.TryParse(Strings.Right(Linea, 7), centimos) Then Continue For
            PVP = Format(centimos / 100, "#0.#0")


            lblProgreso.Text = "Preparando los precios ... producto " & refProveedor & " con un precio de " & Format(PVP, Formato2mil)
            Application.DoEvents()

            sqlCadena = "INSERT INTO tpv_mayoral_precios SET CodArt ='" & TextoSQL(refProveedor) & "',PVP =" & MySqlNumero(PVP)
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Next

        lblProgreso.Text = "Precios preparados correctamente"
        Application.DoEvents()

        Exit Sub

Err_DISMAY:

        MsgBox(Err.Description & " " & Err.Number)


    End Sub


    Private Sub Guardar_PVPTucTuc(ByVal rutaFile As String)

        Dim refProveedor As String
        Dim PVP As Double

        Dim fila As Integer

        Dim objworkbook As Excel.Workbook ' representa al libro de trabajo
        Dim objworksheet As Excel.Worksheet ' representa la hoja de trabajo
        Dim objapp As Excel.Application ' representa la aplicacion que se va a utilizar

        Try

            objapp = New Excel.Application With {.Visible = False}

            objworkbook = objapp.Workbooks.Open(rutaFile)

            objworksheet = objworkbook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            fila = 2
            ' Row 1 holds headers. Reading stops at the first row whose column A is not numeric,
            ' blank included.
            While IsNumeric(objworksheet.Cells(fila, 1).value)

                refProveedor = objworksheet.Cells(fila, 1).value

                PVP = Double.Parse(objworksheet.Cells(fila, 9).value)

                lblProgreso.Text = "Preparando los precios ... producto " & refProveedor & " con un precio de " & Format(PVP, Formato2mil)
                Application.DoEvents()

                ' Column A is stored as ean13 here, not as a supplier reference.
                sqlCadena = "INSERT INTO tpv_precios_tuctuc SET ean13 ='" & TextoSQL(refProveedor) & "',PVP =" & MySqlNumero(PVP)
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()

                fila += 1

            End While

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Precios preparados correctamente"
            Application.DoEvents()


        Catch ex As OutOfMemoryException

            MessageBox.Show(ex.Message & " fila :" & fila)

        Catch ex As Exception

            MessageBox.Show(ex.Message & " fila :" & fila)

        Finally

            ' This runs on every path, errors included, so the hidden Excel instance is closed
            ' after the import.
            If objapp IsNot Nothing Then objapp.Quit()
            CerrarCOM(objapp)
            objworkbook = Nothing
            objworksheet = Nothing
            objapp = Nothing

            GC.Collect()

            ClearMemory()

            Tickets.Cursor = Cursors.Default

        End Try

    End Sub


    Private Sub Guardar_PVPMiranda(ByVal rutaFile As String)

        Dim refProveedor As String
        Dim coste As Double
        Dim fila As Integer
        Dim PVP As Double

        Dim objworkbook As Excel.Workbook ' representa al libro de trabajo
        Dim objworksheet As Excel.Worksheet ' representa la hoja de trabajo
        Dim objapp As Excel.Application ' representa la aplicacion que se va a utilizar

        Try

            objapp = New Excel.Application With {.Visible = False}

            objworkbook = objapp.Workbooks.Open(rutaFile)

            objworksheet = objworkbook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            fila = 2
            ' The loop ends on column E (the price), not on the reference in column A.
            While IsNumeric(objworksheet.Cells(fila, 5).value)

                refProveedor = objworksheet.Cells(fila, 1).value
                coste = Double.Parse(objworksheet.Cells(fila, 4).value)
                PVP = Double.Parse(objworksheet.Cells(fila, 5).value)
                lblProgreso.Text = "Preparando los precios ... producto " & refProveedor & " con un precio de " & Format(PVP, Formato2mil)
                Application.DoEvents()


                sqlCadena = "INSERT INTO tpv_mayoral_precios SET codArt ='" & TextoSQL(refProveedor) & "',coste=" & MySqlNumero(coste) & ",PVP =" & MySqlNumero(PVP)
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()

                fila += 1

            End While

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Precios preparados correctamente"
            Application.DoEvents()


        Catch ex As OutOfMemoryException

            MessageBox.Show(ex.Message & " fila :" & fila)

        Catch ex As Exception

            MessageBox.Show(ex.Message & " fila :" & fila)

        Finally

            If objapp IsNot Nothing Then objapp.Quit()
            CerrarCOM(objapp)
            objworkbook = Nothing
            objworksheet = Nothing
            objapp = Nothing

            GC.Collect()

            ClearMemory()

            Tickets.Cursor = Cursors.Default

        End Try

    End Sub

End Class
