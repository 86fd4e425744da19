' Stand-in for Microsoft.Office.Interop.Excel (Application, Workbooks, Workbook, Sheets): Excel is a
' program driven through COM, which cannot run here. Its workbooks are real files, read and written
' with NPOI (.xls, .xlsx) or written as text (.csv). A workbook that the code leaves visible and
' unsaved, which Excel would keep open for the user, is written to CarpetaVisible as soon as the
' program's message loop goes idle (Documents\LorroRex\Excel\LibroN.xlsx; under Mono
' $HOME/LorroRex/Excel).
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private m_Visible As Boolean
        Friend Activo As Workbook

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
        Public Property WindowState As XlWindowState
        ' Whether Excel would ask before closing a workbook with changes; the stand-in never asks.
        Public Property DisplayAlerts As Boolean = True

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                For Each libro In Workbooks.Libros.Where(Function(l) Not l.Guardado)
                    libro.Marcar()
                Next
            End Set
        End Property

        ' The sheets of the active workbook, the last one added or opened.
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Activo.Worksheets
            End Get
        End Property

        ' Excel closes: its workbooks are no longer shown to the user.
        Public Sub Quit()
            Workbook.Pendientes.RemoveAll(Function(l) l.Application Is Me)
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly m_App As Application
        Friend ReadOnly Libros As New List(Of Workbook)

        Friend Sub New(app As Application)
            m_App = app
        End Sub

        ' A new workbook with one empty sheet, named as Excel in Spanish names it.
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim nuevo As New XSSFWorkbook()
            nuevo.CreateSheet("Hoja1")
            Return Abrir(nuevo)
        End Function

        ' Reads a whole .xls or .xlsx file; the file is left as it is.
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing) As Workbook
            Using f = File.OpenRead(Filename)
                Dim libro = Abrir(WorkbookFactory.Create(f))
                libro.Ruta = Filename
                Return libro
            End Using
        End Function

        ' Closes every open workbook, without saving.
        Public Sub Close()
            For Each libro In Libros.ToList()
                libro.Close()
            Next
        End Sub

        Private Function Abrir(datos As IWorkbook) As Workbook
            Dim libro As New Workbook(m_App, datos)
            Libros.Add(libro)
            m_App.Activo = libro
            Return libro
        End Function
    End Class

    Public Class Workbook
        Friend Shared ReadOnly CarpetaVisible As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LorroRex", "Excel")
        ' Visible workbooks with changes not yet shown; written when the program goes idle.
        Friend Shared ReadOnly Pendientes As New List(Of Workbook)
        Private Shared m_Esperando As Boolean
        Friend ReadOnly Datos As IWorkbook
        Friend Guardado As Boolean = True
        ' The file the workbook was opened from, where Save writes it back.
        Friend Ruta As String
        Private m_RutaVisible As String
        Private ReadOnly m_Hojas As New Dictionary(Of ISheet, Worksheet)
        Private ReadOnly m_Estilos As New Dictionary(Of String, ICellStyle)

        Friend Sub New(app As Application, libro As IWorkbook)
            Application = app
            Datos = libro
            Worksheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Application As Application
        Public ReadOnly Property Worksheets As Sheets

        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange)
            Guardar(CStr(Filename), FileFormat)
        End Sub

        Public Sub Save()
            Guardar(Ruta, Nothing)
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            Application.Workbooks.Libros.Remove(Me)
            Pendientes.Remove(Me)
        End Sub

        Friend Function Hoja(datosHoja As ISheet) As Worksheet
            If Not m_Hojas.ContainsKey(datosHoja) Then m_Hojas(datosHoja) = New Worksheet(Me, datosHoja)
            Return m_Hojas(datosHoja)
        End Function

        ' The style 'viejo' with one change, made once per workbook so that the file keeps few styles.
        Friend Function Estilo(viejo As ICellStyle, clave As String, cambio As Action(Of ICellStyle)) As ICellStyle
            clave = viejo.Index & "|" & clave
            If Not m_Estilos.ContainsKey(clave) Then
                Dim nuevo = Datos.CreateCellStyle()
                nuevo.CloneStyleFrom(viejo)
                cambio(nuevo)
                m_Estilos(clave) = nuevo
            End If
            Return m_Estilos(clave)
        End Function

        ' Every change comes here; a visible workbook waits to be shown.
        Friend Sub Marcar()
            Guardado = False
            If Application.Visible AndAlso Not Pendientes.Contains(Me) Then
                Pendientes.Add(Me)
                If Not m_Esperando Then AddHandler System.Windows.Forms.Application.Idle, AddressOf AlQuedarLibre
                m_Esperando = True
            End If
        End Sub

        Private Shared Sub AlQuedarLibre(sender As Object, e As EventArgs)
            RemoveHandler System.Windows.Forms.Application.Idle, AddressOf AlQuedarLibre
            m_Esperando = False
            For Each libro In Pendientes.ToArray()
                libro.Mostrar()
            Next
        End Sub

        ' What the user would see: the workbook written as CarpetaVisible\LibroN.xlsx, the same file
        ' each time it changes.
        Friend Sub Mostrar()
            If m_RutaVisible Is Nothing Then
                Directory.CreateDirectory(CarpetaVisible)
                Dim n = 1
                Do
                    m_RutaVisible = Path.Combine(CarpetaVisible, "Libro" & n & If(TypeOf Datos Is XSSFWorkbook, ".xlsx", ".xls"))
                    n += 1
                Loop While File.Exists(m_RutaVisible)
            End If
            Guardar(m_RutaVisible, Nothing)
        End Sub

        Private Sub Guardar(ruta As String, formato As Object)
            If formato IsNot Nothing AndAlso CInt(formato) = XlFileFormat.xlCSV Then
                EscribirCsv(ruta)
            Else
                Using f As New FileStream(ruta, FileMode.Create)
                    Datos.Write(f)
                End Using
            End If
            Guardado = True
            Pendientes.Remove(Me)
        End Sub

        ' As Excel writes CSV: the first sheet as shown (number formats applied, invariant culture),
        ' comma separated, quoted where needed, every row as wide as the widest.
        Private Sub EscribirCsv(ruta As String)
            Dim hoja = Datos.GetSheetAt(0)
            Dim formato As New DataFormatter(CultureInfo.InvariantCulture)
            Dim filas = Enumerable.Range(0, hoja.LastRowNum + 1).Select(Function(f) hoja.GetRow(f)).ToList()
            Dim ancho = filas.Where(Function(f) f IsNot Nothing).Select(Function(f) CInt(f.LastCellNum)).DefaultIfEmpty(0).Max()
            Using sw As New StreamWriter(ruta, False, Encoding.Default)
                For Each fila In filas
                    sw.Write(String.Join(",", Enumerable.Range(0, ancho).Select(Function(c) Campo(formato.FormatCellValue(fila?.GetCell(c))))) & vbCrLf)
                Next
            End Using
        End Sub

        Private Shared Function Campo(texto As String) As String
            If texto.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return texto
            Return """" & texto.Replace("""", """""") & """"
        End Function
    End Class

    Public Class Sheets
        Private ReadOnly m_Libro As Workbook

        Friend Sub New(libro As Workbook)
            m_Libro = libro
        End Sub

        ' Worksheets(1) is the first sheet; Worksheets("Hoja1") goes by name.
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim hoja = If(TypeOf Index Is String, m_Libro.Datos.GetSheet(CStr(Index)), m_Libro.Datos.GetSheetAt(CInt(Index) - 1))
                If hoja Is Nothing Then Throw New ArgumentException("El libro no tiene la hoja " & Index.ToString())
                Return m_Libro.Hoja(hoja)
            End Get
        End Property
    End Class

End Namespace
