' Backs up and restores the application's WinCRM.sdf file through a two-part form. On load the
' source path is chosen, its size is shown and the saved destination is filled in; the browse and
' checkbox handlers then edit that destination text, which may end in a date-named folder. The
' backup handler copies the file into the destination, gzips the copy beside itself, deletes the
' uncompressed copy and saves the destination and date option to My.Settings. The restore handler
' renames the live file to a timestamped .bak, decompresses the chosen .gz through Decompress,
' which leaves the output path in nombreArchivoDescomprimido, and moves that file into place.
Imports System.IO
Imports System.io.Compression

Public Class frmCopiasSeguridad

    ''' <summary>
    ''' Set once in Load and read by both backup and restore, so those handlers depend on Load
    ''' having run first.
    ''' </summary>
    Private archivoOrigen As String = ""
    ''' <summary>
    ''' Written only by Decompress and read by the restore handler straight after that call.
    ''' </summary>
    Private nombreArchivoDescomprimido As String = ""
    Private Sub frmCopiasSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Startup paths whose first nine characters are "C:\MyDevs" use a fixed folder; any other
        ' path uses the file beside the executable.
        If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
            archivoOrigen = "C:\winCRM\WinCRM.sdf"
        Else
            archivoOrigen = Application.StartupPath & "\WinCRM.sdf"
        End If

        Try
            Dim archivoBD As System.IO.FileInfo
            archivoBD = My.Computer.FileSystem.GetFileInfo(archivoOrigen)

            ' The division yields a Double, so 1536 bytes shows as 1.5 KBytes, with the culture's
            ' decimal separator.
            Me.lbTamañoCS.Text = archivoBD.Length / 1024 & " KBytes"
            If My.Settings.CSDirectorioFechaActual = True Then
                Me.chGuardarConFechaActual.Checked = True
            End If
            If My.Settings.CSRuta <> "" Then
                Me.txtDestinoCS.Text = My.Settings.CSRuta

                If Me.chGuardarConFechaActual.Checked = True Then
                    ' The stored path keeps its trailing backslash, so the date becomes a new last
                    ' folder; replacing "/" with "_" keeps it usable as a folder name.
                    Me.txtDestinoCS.Text &= Now.ToShortDateString.Replace("/", "_")
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdExaminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExaminar.Click
        Dim ventana As New FolderBrowserDialog
        Dim Unidad As String

        If ventana.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtDestinoCS.Text = ventana.SelectedPath
            If Strings.Right(Me.txtDestinoCS.Text, 1) = "\" Then
                ' A drive root already ends with its backslash; the date folder only with its option
                If Me.chGuardarConFechaActual.Checked Then Me.txtDestinoCS.Text &= Now.ToShortDateString.Replace("/", "_")
            Else
                ' Only a drive root comes back with a trailing backslash, so other folders get one
                ' here, which the checkbox handler relies on when trimming.
                Me.txtDestinoCS.Text &= "\"
            End If
        End If

        ' The text before the first backslash is the drive, e.g. "D:" from "D:\Copias\"; a UNC
        ' path gives an empty string, so calcularEspacioDisco shows "Desconocido".
        Unidad = Me.txtDestinoCS.Text.Split("\")(0)
        calcularEspacioDisco(Unidad)
        ' Unchecking fires CheckedChanged, which trims the text back to its last backslash and
        ' drops any date appended for a drive root.
        Me.chGuardarConFechaActual.Checked = False
    End Sub

    Private Sub calcularEspacioDisco(ByVal unidad As String)

        Try
            Dim unaUnidad As System.IO.DriveInfo

            unaUnidad = My.Computer.FileSystem.GetDriveInfo(unidad)
            ' Three divisions by 1024 give GB as a Double, and Left keeps only five characters of
            ' its text, e.g. 123.456789 becomes "123.4".
            Me.lbTamañoDisco.Text = Strings.Left((unaUnidad.TotalFreeSpace / 1024) / 1024 / 1024, 5) & " Gbytes disponibles de " & Strings.Left((unaUnidad.TotalSize / 1024 / 1024 / 1024), 5) & " Gbytes"

        Catch ex As Exception
            ' Any failure, including an empty or invalid drive name, ends here.
            Me.lbTamañoDisco.Text = "Desconocido"
        End Try
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Close()
    End Sub

    Private Sub chGuardarConFechaActual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chGuardarConFechaActual.CheckedChanged
        ' Checking appends the date; unchecking cuts everything after the last backslash, so
        ' "D:\Copias\" plus a date returns to "D:\Copias\".
        If Me.chGuardarConFechaActual.Checked = True Then
            Me.txtDestinoCS.Text &= Now.ToShortDateString.Replace("/", "_")
        Else
            Dim posicion As Integer = InStrRev(Me.txtDestinoCS.Text, "\")
            Me.txtDestinoCS.Text = Strings.Left(Me.txtDestinoCS.Text, posicion)
        End If
    End Sub

    Private Sub cmdEjecutar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEjecutar.Click
        ' The destination text is taken as a folder; the copy overwrites any earlier WinCRM.sdf
        ' there.
        Try
            Dim dir As String
            'Copiamos el archivo de la BD al directorio indicado
            My.Computer.FileSystem.CopyFile(archivoOrigen, Me.txtDestinoCS.Text & "\WinCRM.sdf", True)

            'Enviamos el archivo de la BD a comprimir
            dir = Me.txtDestinoCS.Text
            Dim di As New IO.DirectoryInfo(dir)
            ' This points at the copy, not the live database, so only the copy is compressed and
            ' deleted.
            Dim fi As New IO.FileInfo(Me.txtDestinoCS.Text & "\WinCRM.sdf")

            'Comprimimos el archivo
            Compress(fi)
            'Borramos el archivo
            If File.Exists(fi.FullName) Then
                My.Computer.FileSystem.DeleteFile(fi.FullName)
            End If

            ' With the date option on, only the parent folder is saved, so the next Load appends
            ' that day's date to it rather than reusing this one.
            If Me.chGuardarConFechaActual.Checked = True Then
                Dim posicion As Integer = InStrRev(Me.txtDestinoCS.Text, "\")
                My.Settings.CSRuta = Strings.Left(Me.txtDestinoCS.Text, posicion)
            Else
                My.Settings.CSRuta = Me.txtDestinoCS.Text
            End If
            ' Both settings are read back by Load, and CSRuta also by cmdExaminar2.
            My.Settings.CSDirectorioFechaActual = Me.chGuardarConFechaActual.Checked
            My.Settings.Save()

            MsgBox("Copia de seguridad realizada correctamente.", MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes a gzip file named after the source plus ".gz", e.g. WinCRM.sdf.gz, overwriting any
    ''' existing one; hidden files and .gz files produce no output.
    ''' </summary>
    Private Sub Compress(ByVal fi As FileInfo)
        ' Get the stream of the source file.
        Using inFile As FileStream = fi.OpenRead()

            ' Prevent compressing hidden and
            ' already compressed files.
            If ((File.GetAttributes(fi.FullName) And _
                 FileAttributes.Hidden) <> FileAttributes.Hidden) And _
                 (fi.Extension <> ".gz") Then

                'Create the compressed file.
                Using outFile As FileStream = _
                    File.Create(fi.FullName & ".gz")
                    ' Disposing the GZipStream writes its final block and also closes outFile.
                    Using Compress As New GZipStream(outFile, _
                        CompressionMode.Compress)
                        ' Copy the source file into 
                        ' the compression stream.
                        inFile.CopyTo(Compress)

                        Console.WriteLine("Compressed {0} from {1} to {2} bytes.", _
                            fi.Name, fi.Length.ToString(), outFile.Length.ToString())
                    End Using
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Removing the last extension gives the output name in the same folder, e.g. WinCRM.sdf.gz
    ''' becomes WinCRM.sdf; File.Create overwrites an existing file.
    ''' </summary>
    Private Sub Decompress(ByVal fi As FileInfo)
        ' Get the stream of the source file.
        Using inFile As FileStream = fi.OpenRead()
            ' Get original file extension, 
            ' for example "doc" from report.doc.gz.
            Dim curFile As String = fi.FullName
            Dim origName As String = curFile.Remove(curFile.Length - fi.Extension.Length)

            'Create the decompressed file.
            Using outFile As FileStream = File.Create(origName)
                Using Decompress As New GZipStream(inFile, _
                        CompressionMode.Decompress)
                    ' Copy the decompression stream
                    ' into the output file.
                    Decompress.CopyTo(outFile)

                    Console.WriteLine("Decompressed: {0}", fi.Name)
                    ' FileStream.Name is the full path, which the restore handler then moves.
                    Me.nombreArchivoDescomprimido = outFile.Name
                End Using
            End Using
        End Using
    End Sub


    Private Sub cmdCerrar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar2.Click
        Close()
    End Sub


    Private Sub cmdEjecutar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEjecutar2.Click
        If Me.txtOrigenCS.Text <> "" Then
            ' Minute precision means a second restore within the same minute targets the same .bak
            ' name, and Rename then fails because that file exists.
            Dim nombreArchivo As String = Now.ToString("yyyyMMddHHmm")
            Try
                'Primero renombramos el archivo actual por si acaso                
                If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                    Rename(archivoOrigen, "C:\winCRM\WinCRM_sdf_eliminado_" & nombreArchivo & ".bak")
                Else
                    Rename(archivoOrigen, Application.StartupPath & "\WinCRM_sdf_eliminado_" & nombreArchivo & ".bak")
                End If

                'Se descomprime el archivo seleccionado
                'Enviamos el archivo de la BD a descomprimir
                Dim archivoCS As New IO.FileInfo(Me.txtOrigenCS.Text)
                'Descomprimimos el archivo
                Decompress(archivoCS)

                'Se mueve al directorio de la app el archivo WinCRM.sdf
                If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                    ' The target name is free because the live file was renamed away above;
                    ' whatever name the archive decompressed to ends up as WinCRM.sdf.
                    My.Computer.FileSystem.MoveFile(nombreArchivoDescomprimido, "C:\winCRM\WinCRM.sdf")
                Else
                    My.Computer.FileSystem.MoveFile(nombreArchivoDescomprimido, Application.StartupPath & "\WinCRM.sdf")
                End If

                MsgBox("Copia de seguridad restaurada correctamente.", MsgBoxStyle.Information)

            Catch ex As Exception
                ' The database set aside goes back in place when the copy could not replace it.
                Dim apartado As String = Strings.Left(archivoOrigen, InStrRev(archivoOrigen, "\")) & "WinCRM_sdf_eliminado_" & nombreArchivo & ".bak"
                ' The .bak path is rebuilt from archivoOrigen's folder, which matches both rename
                ' targets; if the first rename failed, the live file still exists and nothing is
                ' moved.
                If Not File.Exists(archivoOrigen) AndAlso File.Exists(apartado) Then Rename(apartado, archivoOrigen)
                MsgBox(ex.ToString)

            End Try
        Else
            ' Nothing is renamed or decompressed until a file has been chosen.
            MsgBox("Debe seleccionar el archivo a restaurar.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub cmdExaminar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExaminar2.Click
        Dim vOrigenCS As New OpenFileDialog
        vOrigenCS.InitialDirectory = Application.StartupPath

        vOrigenCS.Filter = "Compressed files (*.gz)|*.gz|All files (*.*)|*.*"
        ' The dialog opens in the last backup folder when one was saved, otherwise in the
        ' application folder.
        If My.Settings.CSRuta <> "" Then
            vOrigenCS.InitialDirectory = My.Settings.CSRuta
        End If

        If vOrigenCS.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtOrigenCS.Text = vOrigenCS.FileName
        End If
    End Sub

    
End Class
