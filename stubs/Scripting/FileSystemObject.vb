' Stand-in for the Microsoft Scripting Runtime (Scripting.FileSystemObject, Drive, TextStream), a COM
' library not available here: drives are those of the real file system (statvfs) and text files are
' written with System.IO, in the Windows ANSI code page (1252) unless Unicode is asked for.
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ' The drive holding DriveSpec. The code passes the first three characters of the program's
        ' path ("C:\" on Windows); where that is no folder here, the drive of the program is meant.
        Public Function GetDrive(DriveSpec As String) As Drive
            Return New Drive(If(Directory.Exists(DriveSpec), DriveSpec, AppDomain.CurrentDomain.BaseDirectory))
        End Function

        Public Function CreateTextFile(FileName As String, Optional Overwrite As Boolean = True, Optional Unicode As Boolean = False) As TextStream
            Dim fichero As New FileStream(FileName, If(Overwrite, FileMode.Create, FileMode.CreateNew))
            Return New TextStream(New StreamWriter(fichero, If(Unicode, Encoding.Unicode, Encoding.GetEncoding(1252))))
        End Function
    End Class

    Public Class Drive
        ' struct statvfs of the C library: unsigned long fields; f_fsid is the ninth.
        Private ReadOnly m_Datos(255) As Byte

        <DllImport("libc")>
        Private Shared Function statvfs(path As String, <[In], Out> buf As Byte()) As Integer
        End Function

        Friend Sub New(ruta As String)
            IsReady = statvfs(ruta, m_Datos) = 0
        End Sub

        Public ReadOnly Property IsReady As Boolean

        ' The file system id that the system gives the mounted volume (low 32 bits of f_fsid).
        Public ReadOnly Property SerialNumber As Integer
            Get
                Return BitConverter.ToInt32(m_Datos, 8 * IntPtr.Size)
            End Get
        End Property
    End Class

    Public Class TextStream
        Private ReadOnly m_Escritor As StreamWriter

        Friend Sub New(escritor As StreamWriter)
            m_Escritor = escritor
        End Sub

        Public Sub WriteLine(Optional Text As String = "")
            m_Escritor.Write(Text & vbCrLf)
        End Sub

        Public Sub Close()
            m_Escritor.Close()
        End Sub
    End Class

End Namespace
