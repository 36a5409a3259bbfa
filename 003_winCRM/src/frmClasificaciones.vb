''' <summary>
''' Maintains the Clasificaciones table through a browse list and an edit panel holding a name and
''' an optional image. NuevoTipo and EditarTipo record which mode Nuevo or Editar started, and
''' cmdGuardar branches on them before clearing both. HabilitarCampos swaps between the browse and
''' edit sets of controls, and the list is locked while editing, so the selected item stays the row
''' being renamed. Selecting an item loads its name and its stored image. Names and images are
''' written in separate statements, and image removal writes at once rather than waiting for
''' Guardar.
''' </summary>
Public Class frmClasificaciones

    ''' <summary>
    ''' True from Nuevo until Guardar or Cancelar. It makes Guardar insert, and it makes image
    ''' removal skip the database.
    ''' </summary>
    Private NuevoTipo As Boolean = False
    ''' <summary>
    ''' True from Editar until Guardar or Cancelar. It makes Guardar rename the selected row.
    ''' </summary>
    Private EditarTipo As Boolean = False

    Private Sub frmClasificaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CargarClasificaciones()
        HabilitarCampos(False)
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the table, sorted by name and filtered by txtBuscar. Only the name is
    ''' read into each Clasificacion; the image is fetched later, per selection, by
    ''' cargarImagenClasificacion.
    ''' </summary>
    Sub CargarClasificaciones()
        lstClasificaciones.Items.Clear()

        Dim filtro As String = ""
        If txtBuscar.Text.Trim() <> "" Then
            ' Single quotes are doubled to keep the literal intact. For example, a search for
            ' O'Brien becomes LIKE '%O''Brien%'.
            filtro = " WHERE NombreClasificacion LIKE '%" + txtBuscar.Text.Replace("'", "''") + "%'"
        End If

        Dim ds As DataSet

        ds = SelectSQL("SELECT * FROM Clasificaciones " + filtro + " ORDER BY NombreClasificacion", baseDatosUtilizando)

        For Each dr As DataRow In ds.Tables(0).Rows
            Dim newClasificacion As New Clasificacion

            newClasificacion.NombreClasificacion = dr("NombreClasificacion")
            lstClasificaciones.Items.Add(newClasificacion)
        Next
    End Sub

    ''' <summary>
    ''' True gives edit mode and False gives browse mode. Making txtBuscar read-only while editing
    ''' stops its TextChanged handler from reloading the list in the middle of an edit.
    ''' </summary>
    Sub HabilitarCampos(ByVal Habilitar As Boolean)
        txtNombre.ReadOnly = Not Habilitar
        txtBuscar.ReadOnly = Habilitar
        cmdGuardar.Enabled = Habilitar
        cmdCancelar.Enabled = Habilitar
        cmdExaminar.Enabled = Habilitar
        cmdQuitarImagen.Enabled = Habilitar
        lstClasificaciones.Enabled = Not Habilitar
        cmdNuevo.Enabled = Not Habilitar
        cmdEditar.Enabled = Not Habilitar
        cmdEliminar.Enabled = Not Habilitar
        cmdCerrar.Enabled = Not Habilitar
    End Sub

    Private Sub cmdEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditar.Click
        ' The selected item is needed later, because Guardar uses it in the WHERE clause of the
        ' rename.
        If lstClasificaciones.SelectedItem Is Nothing Then
            MsgBox("Debes seleccionar una clasificación.")
        Else
            HabilitarCampos(True)
            EditarTipo = True
        End If
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        If lstClasificaciones.SelectedItem IsNot Nothing Then
            Dim clasificacionSeleccionada As Clasificacion = CType(lstClasificaciones.SelectedItem, Clasificacion)
            Dim opcion As MsgBoxResult = MsgBox("¿Estás seguro que deseas eliminarla?", MsgBoxStyle.YesNo)

            If opcion = MsgBoxResult.Yes Then
                ' An empty result from EnviaSQL counts as success throughout this form. Any other
                ' result is reported as the row still being assigned to a client.
                Dim strResultado As String = EnviaSQL("DELETE FROM Clasificaciones WHERE NombreClasificacion='" + clasificacionSeleccionada.NombreClasificacion.Replace("'", "''") + "'", baseDatosUtilizando, True, True)
                If strResultado = "" Then
                    VaciarCampos()
                    CargarClasificaciones()
                Else
                    MsgBox("No se ha podido eliminar. No se pueden eliminar clasificaciones que estén asignadas a un cliente.")
                End If
            End If
        Else
            MsgBox("Para poder eliminar una clasificación debes tenerla seleccionada en la lista.", , NOMBRE_APLICACION)
        End If
    End Sub

    Sub VaciarCampos()
        txtNombre.Clear()
        pbImagen.Image = Nothing
    End Sub

    ''' <summary>
    ''' Only one of the two branches below runs, chosen by the mode flags. An empty name skips every
    ''' write.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        Dim strResultado As String = ""

        If NuevoTipo Then
            If txtNombre.Text.Trim() = "" Then
                MsgBox("No puede haber ningún campo vacío.")
                VaciarCampos()
            Else
                ' The row is inserted first. The image is then written by a separate UPDATE on the
                ' new name. If that UPDATE fails, the row stays without an image and strResultado stays
                ' empty, so the form still leaves edit mode.
                strResultado = EnviaSQL("INSERT INTO Clasificaciones(NombreClasificacion) VALUES ('" + txtNombre.Text.Replace("'", "''") + "')", baseDatosUtilizando, True, True)
                ' The image is written only once the insert has reported success.
                If strResultado = "" Then
                    Dim ms As IO.MemoryStream
                    If pbImagen.Image IsNot Nothing Then
                        Try
                            Dim connection As New System.Data.OleDb.OleDbConnection()
                            connection.ConnectionString = baseDatosUtilizando
                            connection.Open()
                            Dim command As New System.Data.OleDb.OleDbCommand()
                            command.CommandType = CommandType.Text
                            command.Connection = connection
                            command.CommandText = "UPDATE Clasificaciones SET Imagen=?  WHERE NombreClasificacion= '" + txtNombre.Text.Replace("'", "''") + "'"
                            ms = New IO.MemoryStream()
                            ' The picture is always re-encoded as PNG before storing, whatever the
                            ' format of the file it came from.
                            pbImagen.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                            Dim data As Byte() = ms.ToArray()
                            Dim p As System.Data.OleDb.OleDbParameter = command.Parameters.Add("imagen", System.Data.OleDb.OleDbType.VarBinary)
                            p.Value = data

                            command.ExecuteNonQuery()
                            command.Dispose()
                            connection.Close()
                        Catch ex As Exception
                            MsgBox(ex.ToString())
                        End Try
                    End If
                End If
            End If
        End If

        If EditarTipo Then
            If txtNombre.Text.Trim() = "" Then
                MsgBox("No puede haber ningún campo vacío.")
                VaciarCampos()
            Else
                ' The old name comes from the selected list item, which cannot change during
                ' editing because HabilitarCampos disabled the list.
                strResultado = EnviaSQL("UPDATE Clasificaciones SET NombreClasificacion='" + txtNombre.Text.Replace("'", "''") + "' WHERE NombreClasificacion='" + lstClasificaciones.SelectedItem.ToString().Replace("'", "''") + "'", baseDatosUtilizando, True, True)
                If strResultado = "" Then
                    Dim ms As IO.MemoryStream
                    ' With no picture the stored image is left as it was. Clearing it is done only
                    ' by cmdQuitarImagen.
                    If pbImagen.Image IsNot Nothing Then
                        Try
                            Dim connection As New System.Data.OleDb.OleDbConnection()
                            connection.ConnectionString = baseDatosUtilizando
                            connection.Open()
                            Dim command As New System.Data.OleDb.OleDbCommand()
                            command.CommandType = CommandType.Text
                            command.Connection = connection
                            ' This matches on the new name, so it relies on the rename above
                            ' having already taken effect.
                            command.CommandText = "UPDATE Clasificaciones SET Imagen=?  WHERE NombreClasificacion= '" + txtNombre.Text.Replace("'", "''") + "'"
                            ms = New IO.MemoryStream()
                            pbImagen.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                            Dim data As Byte() = ms.ToArray()
                            Dim p As System.Data.OleDb.OleDbParameter = command.Parameters.Add("imagen", System.Data.OleDb.OleDbType.VarBinary)
                            p.Value = data

                            command.ExecuteNonQuery()
                            command.Dispose()
                            connection.Close()
                        Catch ex As Exception
                            MsgBox(ex.ToString())
                        End Try
                    End If
                End If
            End If
        End If

        ' The empty-name case leaves strResultado empty, so it also reaches the else branch, exits edit
        ' mode and reloads the list.
        If strResultado <> "" Then
            MsgBox("Se ha producido un error.")
        Else
            HabilitarCampos(False)
            CargarClasificaciones()
            VaciarCampos()
        End If

        ' Both flags are cleared whether or not the save succeeded.
        NuevoTipo = False
        EditarTipo = False
    End Sub

    ''' <summary>
    ''' The fields are cleared before editing is enabled, so Guardar never inserts the name of the
    ''' previously selected row.
    ''' </summary>
    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        txtNombre.Clear()
        HabilitarCampos(True)
        txtNombre.Focus()
        NuevoTipo = True
        pbImagen.Image = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the selected row to discard typed changes. With no selection, the typed values
    ''' remain in the fields.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        HabilitarCampos(False)
        CargarClasificacionSeleccionada()
        NuevoTipo = False
        EditarTipo = False
    End Sub

    Sub CargarClasificacionSeleccionada()
        If lstClasificaciones.SelectedItem IsNot Nothing Then
            txtNombre.Text = lstClasificaciones.SelectedItem.ToString()
            cargarImagenClasificacion()
        End If
    End Sub

    ''' <summary>
    ''' Reads the Imagen column for the selected name with ExecuteScalar. When no row matches, the
    ''' result is Nothing and nothing is drawn. Any exception, such as a value that cannot become a
    ''' Byte array, is swallowed after the connection is closed, leaving the picture empty.
    ''' </summary>
    Sub cargarImagenClasificacion()
        pbImagen.Image = Nothing

        Dim connection As New System.Data.OleDb.OleDbConnection()
        Try
            Dim ds As New DataSet
            Dim AuxBinary As String = ""
            connection.ConnectionString = baseDatosUtilizando
            connection.Open()
            ' The name is read late-bound from the selected item, so this assumes the selection is
            ' a Clasificacion.
            Dim sql = "SELECT Imagen FROM Clasificaciones WHERE NombreClasificacion='" & lstClasificaciones.SelectedItem.NombreClasificacion.Replace("'", "''") & "'"
            Dim cmd As New OleDb.OleDbCommand(sql, connection)
            Dim data As Byte() = cmd.ExecuteScalar()
            If Not data Is Nothing Then

                Using stream As New IO.MemoryStream(data, 0, data.Length)

                    stream.Write(data, 0, data.Length)
                    ' A copy, as the image must not outlive the stream it is read from.
                    pbImagen.Image = New Bitmap(Image.FromStream(stream, True))

                End Using

            End If
            ' The connection is closed here on success and in the Catch on failure.
            connection.Close()
        Catch ex As Exception
            If connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
        End Try
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub lstClasificaciones_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstClasificaciones.SelectedIndexChanged
        CargarClasificacionSeleccionada()
    End Sub

    Private Sub cmdExaminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExaminar.Click

        ' Create and display an OpenFileDialog to choose 
        ' an image file and load it. 
        Dim openFileDialog1 As New OpenFileDialog()
        ' The filter order sets the dialog's default type to JPEG. The last entry allows any file,
        ' and a file that is not an image makes the Bitmap constructor throw.
        openFileDialog1.Filter = "JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|JPG Files (*.jpg)|*.jpg|GIF Files (*.gif)|*.gif|BMP Files (*.bmp)|*.bmp|Todos los archivos|*.*"

        If openFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            If openFileDialog1.FileName.Trim() <> "" Then

                Dim fileInfo As System.IO.FileInfo
                fileInfo = My.Computer.FileSystem.GetFileInfo(openFileDialog1.FileName)
                ' The limit applies to the file size in bytes. A 7,999-byte file is accepted,
                ' while an 8,000-byte file is rejected.
                If fileInfo.Length < 8000 Then
                    Dim BM As New Bitmap(openFileDialog1.FileName)
                    pbImagen.Image = BM
                Else
                    MsgBox("El tamaño de la imagen debe ser inferior a 8 Kb.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list reloads with a new query on every keystroke.
    ''' </summary>
    Private Sub txtBuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscar.TextChanged
        CargarClasificaciones()
    End Sub

    Private Sub cmdQuitarImagen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuitarImagen.Click
        ' Removal writes to the database immediately, outside Guardar/Cancelar. It is keyed on the
        ' list selection, not on txtNombre; a new classification has no stored image yet.
        If pbImagen.Image IsNot Nothing Then
            pbImagen.Image = Nothing
            ' A classification that has not been saved yet has no row, so only the picture is
            ' cleared.
            If NuevoTipo Then Exit Sub
            ' During editing this takes effect at once, and a later Cancelar does not restore the
            ' image.
            Dim strResultado As String = EnviaSQL("UPDATE Clasificaciones SET Imagen=NULL WHERE NombreClasificacion='" & lstClasificaciones.SelectedItem.NombreClasificacion.Replace("'", "''") & "'", baseDatosUtilizando, True, True)
            If strResultado <> "" Then
                MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
            Else
                MsgBox("Imagen eliminada correctamente.", MsgBoxStyle.Information)
            End If
        End If
    End Sub
End Class
