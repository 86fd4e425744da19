Imports System.IO
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Productos
    Inherits System.Windows.Forms.Form

   Private Sub TextBoxExt_03_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_03.TextChanged

   End Sub

   ''' <summary>
   ''' Lets staff pick a JPEG for slot 1 and copy it into the shared image folder. The other MasFoto
   ''' handlers repeat this with only the slot number and picture box changed, so keep all six in
   ''' step.
   ''' </summary>
   Private Sub MasFoto1_Click(sender As Object, e As EventArgs) Handles MasFoto1.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      ' Slot files are always saved with a .jpg name, so the picker lists only .jpg files.
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      ' Puts the process current directory back after the dialog closes, so it stays the same for
      ' the rest of the program.
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen1 As String = Ficheros.FileName

               ' The preview points at the picked source file, not at the copy. If the copy below
               ' throws, the box still shows the pick although nothing was stored for the slot.
               Foto1.ImageLocation = rutaimagen1

               ' Overwrite is on, so picking again for a filled slot replaces its photo without
               ' error. Example: product code 1234 in slot 1 gives 1234_1.jpg.
               File.Copy(rutaimagen1, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_1.jpg", True)

            End If
         Catch Ex As Exception
            ' Any failure while opening or copying ends up here, and the slot file is left as it
            ' was.
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               ' The stream is only used to test that the file opens. It is closed here whether or
               ' not the copy succeeded.
               fichero.Close()
            End If
         End Try
      End If

   End Sub

   Private Sub MasFoto2_Click(sender As Object, e As EventArgs) Handles MasFoto2.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen2 As String = Ficheros.FileName

               Foto2.ImageLocation = rutaimagen2

               File.Copy(rutaimagen2, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_2.jpg", True)

            End If
         Catch Ex As Exception
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               fichero.Close()
            End If
         End Try
      End If

   End Sub

   ''' <summary>
   ''' Removes the slot 1 photo and shows the placeholder. MenosFoto2 to MenosFoto6 do the same for
   ''' their own slots.
   ''' </summary>
   Private Sub MenosFoto1_Click(sender As Object, e As EventArgs) Handles MenosFoto1.Click


      ' Kill raises an error when no file matches, so it runs only when Dir finds the slot file and
      ' clearing an empty slot is harmless.
      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_1.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_1.jpg")

      ' The placeholder is read from the program folder, not the shared image folder, so it must
      ' ship next to the executable.
      Foto1.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MenosFoto2_Click(sender As Object, e As EventArgs) Handles MenosFoto2.Click


      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_2.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_2.jpg")

      Foto2.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MenosFoto3_Click(sender As Object, e As EventArgs) Handles MenosFoto3.Click


      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_3.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_3.jpg")

      Foto3.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MenosFoto4_Click(sender As Object, e As EventArgs) Handles MenosFoto4.Click


      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_4.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_4.jpg")

      Foto4.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MenosFoto5_Click(sender As Object, e As EventArgs) Handles MenosFoto5.Click


      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_5.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_5.jpg")

      Foto5.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MenosFoto6_Click(sender As Object, e As EventArgs) Handles MenosFoto6.Click


      If Dir("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_6.jpg") <> "" Then Kill("C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_6.jpg")

      Foto6.ImageLocation = Application.StartupPath + "\sin_imagen.jpg"

   End Sub

   Private Sub MasFoto3_Click(sender As Object, e As EventArgs) Handles MasFoto3.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen3 As String = Ficheros.FileName

               Foto3.ImageLocation = rutaimagen3

               File.Copy(rutaimagen3, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_3.jpg", True)

            End If
         Catch Ex As Exception
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               fichero.Close()
            End If
         End Try
      End If


   End Sub

   Private Sub MasFoto4_Click(sender As Object, e As EventArgs) Handles MasFoto4.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen4 As String = Ficheros.FileName

               Foto4.ImageLocation = rutaimagen4

               File.Copy(rutaimagen4, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_4.jpg", True)

            End If
         Catch Ex As Exception
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               fichero.Close()
            End If
         End Try
      End If

   End Sub

   Private Sub MasFoto5_Click(sender As Object, e As EventArgs) Handles MasFoto5.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen5 As String = Ficheros.FileName

               Foto5.ImageLocation = rutaimagen5

               File.Copy(rutaimagen5, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_5.jpg", True)

            End If
         Catch Ex As Exception
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               fichero.Close()
            End If
         End Try
      End If

   End Sub

   Private Sub MasFoto6_Click(sender As Object, e As EventArgs) Handles MasFoto6.Click


      Dim fichero As Stream = Nothing
      Dim Ficheros As New OpenFileDialog()

      Ficheros.InitialDirectory = "C:"
      Ficheros.Filter = "imágenes|*.jpg"
      Ficheros.FilterIndex = 1
      Ficheros.RestoreDirectory = True

      If Ficheros.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
         Try
            fichero = Ficheros.OpenFile()
            If (fichero IsNot Nothing) Then
               'aquí se pone lo que hay que hacer con el fichero

               Dim rutaimagen6 As String = Ficheros.FileName

               Foto6.ImageLocation = rutaimagen6

               File.Copy(rutaimagen6, "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_6.jpg", True)

            End If
         Catch Ex As Exception
            MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
         Finally
            ' Check this again, since we need to make sure we didn't throw an exception on open.
            If (fichero IsNot Nothing) Then
               fichero.Close()
            End If
         End Try
      End If

   End Sub

End Class
