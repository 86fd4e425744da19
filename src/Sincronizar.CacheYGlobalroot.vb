' Provides maintenance actions for the sync form. One resets the cached default attribute of
' products that have no attribute rows, one empties the _product_attribute_image table, and one
' rebuilds folders from GLOBALROOT copies found under a chosen root. The database actions share
' dbCommand and the PrefijoBDAPS table prefix. The folder action opens the shared fErrores log
' before a depth-first walk, which hands each GLOBALROOT folder to FuncionGlobalroot; failures
' there are logged. Loops call Application.DoEvents so the stop labels can set flagDETENER while
' work runs.
Option Explicit On

Imports System.IO
Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

#Region "Limpiar caché de productos en PS"
    ''' <summary>
    ''' Asks for confirmation and closes the form on No. Otherwise it sets cache_default_attribute
    ''' to 0 in both _product_shop and _product for each selected product, highest id first.
    ''' </summary>
    Private Sub Limpiar_Cache()
        ' A database error jumps to MalCache, which shows the message and number and still
        ' restarts the timer; updates already done stay in place.
        On Error GoTo MalCache
        Dim DsDatosPS As DataSet
        Dim IDPS As Object

        If MessageBox.Show("Esta operación limpiará la caché de los productos en Prestashop." & vbCrLf & vbCrLf &
"¿Está seguro que desea realizar esta operación?",
"Limpiar caché de productos en Prestashop",
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Me.Close()
            Exit Sub
        End If

        ' The LEFT JOIN with IS NULL keeps only products with no _product_attribute row. For
        ' example, if products 5 and 9 are in _product_shop and only 5 has combinations, only 9 is
        ' returned.
        DsDatosPS = DATOS_TABLA("SELECT PSH.id_product AS IDPROD, PSA.id_product AS IDPRODPSA FROM " & PrefijoBDAPS & "_product_shop PSH LEFT JOIN " & PrefijoBDAPS & "_product_attribute PSA ON PSH.id_product = PSA.id_product WHERE PSA.id_product IS NULL ORDER BY PSH.id_product DESC")

        If DsDatosPS.Tables(0).Rows.Count > 0 Then
            For Each IDPS In DsDatosPS.Tables(0).Rows
                ' The parameter list is cleared before adding so only this product's id binds to
                ' the placeholder, and cleared after so nothing carries over to the next
                ' statement.
                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_shop FIELDS SET cache_default_attribute=0 WHERE id_product= ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@IDPROD", IDPS("IDPROD"))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                lblSync.Text = "Borrando caché de " & IDPS("IDPROD")
                ' DoEvents repaints the label and lets a click on lblDetener or lblCerrar set
                ' flagDETENER while the loop runs.
                Application.DoEvents()
                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET cache_default_attribute=0 WHERE id_product= ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@IDPROD", IDPS("IDPROD"))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                ' The flag is checked only after both updates of a product, so a stop never leaves
                ' one product half updated; the jump skips the completion text.
                If flagDETENER = True Then
                    GoTo FinCache
                End If
            Next
        End If

        lblSync.Text = "Operación concluida"
        Application.DoEvents()
' A finished loop and a stop both arrive here. FlagReloj is set to 2 and Timer1 is started at 2000
' ms on every exit path, the error path included.
FinCache:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
MalCache:
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.OkOnly)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub
#End Region

#Region "Varias fotos PS"
    ''' <summary>
    ''' Confirms, then deletes every row of _product_attribute_image in one statement with no WHERE
    ''' clause. There is no loop, so flagDETENER is never checked.
    ''' </summary>
    Private Sub Varias_Fotos_PS()
        On Error GoTo MalVarias_Fotos_PS
        If MessageBox.Show("Esta operación desbloqueará todas las fotos de los productos en Prestashop." & vbCrLf & vbCrLf &
"¿Está seguro que desea realizar esta operación?",
"Ver todas las fotos",
    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Me.Close()
            Exit Sub
        End If

        dbCommand.CommandText = "DELETE FROM " & PrefijoBDAPS & "_product_attribute_image"
        dbCommand.ExecuteNonQuery()
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
MalVarias_Fotos_PS:
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.OkOnly)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Sets flagDETENER before closing, so a loop that is yielding in DoEvents sees the stop at its
    ''' next check.
    ''' </summary>
    Private Sub lblCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCerrar.Click
        If MessageBox.Show("¿Está seguro que desea cerrar?", "Detener operación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            flagDETENER = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only raises the flag. The running loop exits at its next check and the form stays open.
    ''' </summary>
    Private Sub lblDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDetener.Click
        flagDETENER = True
    End Sub

    ''' <summary>
    ''' Lets the user pick a root folder, opens errores.txt in the startup folder, and walks the
    ''' tree. On success it closes the log, reports, and opens the log through the shell.
    ''' FuncionRecursiva has no handler of its own, so an error raised there, such as a folder that
    ''' cannot be listed, ends the whole walk here.
    ''' </summary>
    Private Sub btnGlobalroot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobalroot.Click
        On Error GoTo Malgl
        Dim MyPath As String
        Dim repeat As Windows.Forms.DialogResult
        Dim dire As DirectoryInfo
        With FolderBrowserDialog1
            .Reset()
            .Description = "Seleccione la carpeta raíz"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            repeat = .ShowDialog()
            If repeat = Windows.Forms.DialogResult.OK Then
                MyPath = .SelectedPath
                dire = New DirectoryInfo(MyPath)
                ' The writer is a shared field because FuncionGlobalroot writes to it; this
                ' constructor replaces any earlier log content.
                fErrores = New StreamWriter(Application.StartupPath & "\errores.txt")
                FuncionRecursiva(dire)
            End If
            .Dispose()            '/ Release resources
        End With
        ' Cancel leaves fErrores unopened, so the exit has to come before the Close below.
        If repeat <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        fErrores.Close()
        fErrores = Nothing
        MessageBox.Show("Todos las carpetas han sido reestablecidas", "Operación concluida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
        System.Diagnostics.Process.Start(Application.StartupPath & "\errores.txt")
        Exit Sub
Malgl:
        ' Numbers 57 and 5 are logged with rFinal, the field holding the folder most recently
        ' matched for copying, and then the log is opened. Any other number shows a message box
        ' instead.
        Select Case Err.Number
            Case 57
                fErrores.WriteLine("ERROR FATAL: Error al intentar copiar la siguiente ruta: " & rFinal & vbCrLf)
                fErrores.Close()
                System.Diagnostics.Process.Start(Application.StartupPath & "\errores.txt")
            Case 5
                fErrores.WriteLine("ERROR FATAL: Ruta demasiado larga para copiarla: " & rFinal & vbCrLf)
                fErrores.Close()
                System.Diagnostics.Process.Start(Application.StartupPath & "\errores.txt")
            Case Else
                MsgBox(Err.Description & " " & Err.Number & vbCrLf & vbCrLf & "Ruta grabada: " & rFinal, MsgBoxStyle.OkOnly)
        End Select
        ' Closes the writer if the Case Else path left it open.
        If fErrores IsNot Nothing Then fErrores.Close()
        fErrores = Nothing
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Walks the tree depth-first, children before their parent, so a GLOBALROOT nested inside
    ''' another is handled before the outer one. The label shows the parent folder being listed, not
    ''' d. A subfolder named GLOBALROOT, as compared by =, goes to FuncionGlobalroot after its own
    ''' subtree has been walked.
    ''' </summary>
    Private Sub FuncionRecursiva(ByVal rActual As DirectoryInfo)
        Dim NombreCarpeta As String
        Dim d As DirectoryInfo
        NombreCarpeta = rActual.FullName.ToString
        For Each d In rActual.GetDirectories
            lblSync.Text = "Consultando " & NombreCarpeta
            Application.DoEvents()
            ' Recursion is skipped for leaf folders, since a call there would find no subfolders.
            If d.GetDirectories.Length > 0 Then
                FuncionRecursiva(d)
            End If
            If d.Name = "GLOBALROOT" Then
                FuncionGlobalroot(d)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Treats the folder above GLOBALROOT as the target: RutaBase is its path and NombreCarpetaPró
    ''' its name. Each folder under GLOBALROOT\Device whose name starts with Harddisk is searched
    ''' for a folder with that same name. Its contents are copied over the target, and then the
    ''' Harddisk folder is deleted.
    ''' </summary>
    Private Sub FuncionGlobalroot(ByVal Directori As DirectoryInfo)
        On Error GoTo MalGlobalroot
        Dim RutaBase As String
        Dim NombreCarpetaPró As String
        Dim RutaInterna As String
        Dim j As String
        Dim Directorio As DirectoryInfo
        Dim DirectorioInterno As DirectoryInfo
        Dim Copiado, SinCopia As Boolean
        RutaBase = Directori.Parent.FullName.ToString
        NombreCarpetaPró = Directori.Parent.Name
        Directorio = New DirectoryInfo(Directori.FullName.ToString & "\Device")

        ' The search covers all depths and builds its full list before the loop starts.
        For Each j In My.Computer.FileSystem.GetDirectories(Directorio.ToString, FileIO.SearchOption.SearchAllSubDirectories, "Harddisk*")
            Directorio = New DirectoryInfo(j)
            RutaInterna = Directorio.FullName
            Copiado = False
' Follows only the first subfolder at each level: a match copies and stops, while a non-match
' descends and restarts here. Example: for target C:\R\Proj and the path
' Device\HarddiskVolume1\Data\Proj, Data differs, so it descends; Proj matches, its contents go to
' C:\R\Proj, and HarddiskVolume1 is deleted. A folder with no subfolders ends the search with
' Copiado still False.
Rei:
            Do While True
                For Each DirectorioInterno In Directorio.GetDirectories()
                    lblSync.Text = "Entrando en " & DirectorioInterno.Name.ToString
                    Application.DoEvents()
                    If DirectorioInterno.Name = NombreCarpetaPró Then
                        rFinal = DirectorioInterno.FullName.ToString
                        lblSync.Text = "Copiando " & rFinal
                        Application.DoEvents()
                        ' Overwrite is True, so files already in the target are replaced.
                        My.Computer.FileSystem.CopyDirectory(rFinal, RutaBase, True)
                        lblSync.Text = "Borrando " & RutaInterna
                        Application.DoEvents()
                        My.Computer.FileSystem.DeleteDirectory(RutaInterna, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Copiado = True
                        Exit For
                    Else
                        Directorio = DirectorioInterno
                        GoTo Rei
                    End If
                Next
                Exit Do
            Loop
            If Not Copiado Then SinCopia = True
        Next
        ' GLOBALROOT stays on disk when some Harddisk folder gave no copy.
        If SinCopia Then Exit Sub
        lblSync.Text = "Borrando " & Directori.FullName.ToString
        Application.DoEvents()
        ' This is reached only when every Harddisk folder gave a copy and every copy succeeded. An
        ' error jumps to the handler and leaves GLOBALROOT on disk.
        My.Computer.FileSystem.DeleteDirectory(Directori.FullName.ToString, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Exit Sub
' An error ends this call after handling, so the remaining Harddisk folders and the GLOBALROOT
' removal are skipped, and FuncionRecursiva goes on with the next folder.
MalGlobalroot:
        Select Case Err.Number
            Case 57
                fErrores.WriteLine("Error al intentar copiar la siguiente ruta: " & rFinal & vbCrLf)
            Case 5
                fErrores.WriteLine("Ruta demasiado larga para copiarla: " & rFinal & vbCrLf)
            Case Else
                MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.OkOnly)
        End Select
    End Sub

End Class
