''' <summary>
''' Envía bytes sin tratar a una impresora (por ejemplo la orden de apertura del cajón). La cola
''' de impresión es de CUPS: se entregan a "lp -d impresora -o raw" por la entrada estándar.
''' </summary>
Public Class RawPrinterHelper

    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim datos() As Byte = System.Text.Encoding.GetEncoding(1252).GetBytes(szString)
        Dim psi As New ProcessStartInfo("lp", "-d """ & szPrinterName & """ -o raw")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.BaseStream.Write(datos, 0, datos.Length)
            p.StandardInput.Close()
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode = 0
        End Using
    End Function

End Class
