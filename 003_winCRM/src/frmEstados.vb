''' <summary>
''' A Windows form for maintaining opportunities, which are rows of Actividades, and the ordered
''' stages of each, which are rows of Estados. Loading fills the opportunity list. Selecting an
''' opportunity shows its name and loads its stages into the second list, and selecting a stage
''' copies its values into the stage fields. HabilitarCampos and HabilitarCamposEstado switch
''' between browsing and one of two edit modes, each locking the controls of the other. The save
''' handlers choose insert or update from the current selection or from txtId, and the SelectSQL,
''' EnviaSQL and EnviaInsertSQL helpers run everything against baseDatosUtilizando.
''' </summary>
Public Class frmEstados

    ''' <summary>
    ''' The list is filled first, then HabilitarCampos(False) leaves Nuevo, Editar, Eliminar and
    ''' Cerrar usable and the name box read-only.
    ''' </summary>
    Private Sub frmEstados_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CargarOportunidades()
        HabilitarCampos(False)
    End Sub

    ''' <summary>
    ''' This runs on every keystroke in txtBuscar. Clearing the list drops the selection, and the
    ''' stages are cleared and their panel hidden too because they belong to the selected opportunity.
    ''' </summary>
    Public Sub CargarOportunidades()
        lstOportunidades.Items.Clear()
        lstEstados.Items.Clear()
        panelEstados.Visible = False
        Dim where As String = ""
        ' The trim only decides whether to filter; the untrimmed text goes into the pattern, so "
        ' ab" searches for '%  ab%'.
        If txtBuscar.Text.Trim <> "" Then
            ' Single quotes are doubled so a name such as O'Brien stays inside the SQL string
            ' literal as O''Brien.
            where = " WHERE Actividad LIKE '%" & txtBuscar.Text.Replace("'", "''") & "%'"
        End If
        Dim dsActividades As DataSet
        dsActividades = SelectSQL("SELECT * FROM Actividades " & where & " ORDER BY Actividad", baseDatosUtilizando)
        ' Each row is wrapped in an Actividad object, so SelectedItem later gives back the
        ' IdActividad and not just the displayed text.
        For Each dr As DataRow In dsActividades.Tables(0).Rows()
            Dim actividad As New Actividad
            actividad.IdActividad = dr.Item("IdActividad")
            actividad.NombreActividad = dr.Item("Actividad")
            lstOportunidades.Items.Add(actividad)
        Next
    End Sub

    ''' <summary>
    ''' Expects an opportunity to be selected, because its IdActividad is the filter;
    ''' CargarOportunidadSeleccionada checks this before calling.
    ''' </summary>
    Public Sub CargarEstados()
        lstEstados.Items.Clear()
        Dim actividad As Actividad = lstOportunidades.SelectedItem
        Dim dsEstados As DataSet
        ' Ordering by Orden makes the list show stages in the sequence set with spinOrden.
        dsEstados = SelectSQL("SELECT IdEstado, NombreEstado, Color, Orden, IdActividad FROM Estados WHERE IdActividad='" & actividad.IdActividad & "'" & " ORDER BY Orden ", baseDatosUtilizando)

        For Each dr As DataRow In dsEstados.Tables(0).Rows()
            Dim estado As New Estado

            estado.IdEstado = dr.Item("IdEstado")
            estado.NombreEstado = dr.Item("NombreEstado")
            ' Color and Orden can be null in the table, so they pass through CadenaSiNull and
            ' CeroSiNull before assignment.
            estado.Color = CadenaSiNull(dr.Item("Color"))
            estado.Orden = CeroSiNull(dr.Item("Orden"))
            estado.IdActividad = dr.Item("IdActividad")
            lstEstados.Items.Add(estado)
        Next
    End Sub

    ''' <summary>
    ''' While Habilitar is True the opportunity name is being edited. The lists, the stage panel and the
    ''' other buttons are locked so the selection cannot change mid-edit, and txtBuscar is read-only
    ''' so the list is not reloaded.
    ''' </summary>
    Public Sub HabilitarCampos(ByVal Habilitar As Boolean)
        txtNombreOportunidad.ReadOnly = Not Habilitar
        ' txtBuscar takes the opposite polarity from the other settings: it is editable only while
        ' not editing.
        txtBuscar.ReadOnly = Habilitar
        cmdGuardar.Enabled = Habilitar
        cmdCancelar.Enabled = Habilitar
        ' The stage panel stays visible but is disabled, so the stages of the selected opportunity
        ' remain readable during the edit.
        panelEstados.Enabled = Not Habilitar
        lstOportunidades.Enabled = Not Habilitar
        lstEstados.Enabled = Not Habilitar
        cmdNuevo.Enabled = Not Habilitar
        cmdEditar.Enabled = Not Habilitar
        cmdEliminar.Enabled = Not Habilitar
        cmdCerrar.Enabled = Not Habilitar
    End Sub

    Private Sub txtBuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscar.TextChanged
        CargarOportunidades()
    End Sub

    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        txtId.Clear()
        ' Clearing the selection raises SelectedIndexChanged, which hides the stage panel. It also
        ' leaves SelectedItem as Nothing, which is what makes cmdGuardar take the insert path.
        lstOportunidades.SelectedIndex = -1
        txtNombreOportunidad.Clear()
        HabilitarCampos(True)
        txtNombreOportunidad.Focus()
        VaciarCamposEstado()
        lstEstados.Items.Clear()
    End Sub

    Private Sub cmdEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditar.Click
        ' Editing needs a selection, because cmdGuardar updates the selected item's IdActividad.
        If IsNothing(lstOportunidades.SelectedItem) Then
            MsgBox("Debe seleccionar una oportunidad.", MsgBoxStyle.Exclamation)
        Else
            HabilitarCampos(True)
        End If
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        If IsNothing(lstOportunidades.SelectedItem) = False Then

            Dim actividad As Actividad = lstOportunidades.SelectedItem
            Dim result As MsgBoxResult

            ' The prompt uses the name box, which holds the selected opportunity's name as loaded
            ' by CargarOportunidadSeleccionada.
            result = MsgBox("¿Está seguro que desea eliminar la oportunidad " & txtNombreOportunidad.Text & "?", MsgBoxStyle.YesNo)

            If result = MsgBoxResult.Yes Then
                ' Borramos primero los estados
                Dim strResultadoEstados As String
                ' Stages are removed before their opportunity, since each Estados row points to
                ' the opportunity through IdActividad.
                strResultadoEstados = EnviaSQL("DELETE FROM Estados WHERE IdActividad=" & actividad.IdActividad & "", baseDatosUtilizando, True, True)

                ' Borramos esta actividad/oportunidad
                Dim strResultado As String
                strResultado = EnviaSQL("DELETE FROM Actividades WHERE IdActividad=" & actividad.IdActividad & "", baseDatosUtilizando, True, True)
                ' EnviaSQL reports success as an empty string, so both deletes must return ""
                ' before the form clears and reloads.
                If strResultadoEstados = "" And strResultado = "" Then
                    VaciarCampos()
                    CargarOportunidades()
                Else
                    MsgBox("No se ha podido eliminar. No se pueden eliminar oportunidades o estados que estén asignados a un cliente.")
                End If
            End If
        Else
            MsgBox("Para poder eliminar una oportunidad debe tenerla seleccionada en la lista.", MsgBoxStyle.OkOnly, NOMBRE_APLICACION)
        End If
    End Sub

    ''' <summary>
    ''' Clears the opportunity name as well as the stage fields, which VaciarCamposEstado leaves
    ''' alone.
    ''' </summary>
    Sub VaciarCampos()
        txtNombreOportunidad.Clear()
        txtNombreEstado.Clear()
        txtId.Clear()
        lblColor.BackColor = Color.White
    End Sub
    Sub VaciarCamposEstado()
        txtNombreEstado.Clear()
        txtId.Clear()
        lblColor.BackColor = Color.White
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        ' Only leaves edit mode; the name box keeps whatever was typed until another selection
        ' reloads it.
        HabilitarCampos(False)
    End Sub

    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        Dim strResultado As String = ""
        ' With no selected item the save is an insert, as set up by cmdNuevo; otherwise it updates
        ' the selected opportunity.
        If lstOportunidades.SelectedItem Is Nothing Then
            If txtNombreOportunidad.Text.Trim = "" Then
                MsgBox("El nombre de la oportunidad no puede estar vacío.", MsgBoxStyle.Exclamation)
                VaciarCampos()

            Else
                Dim idNuevaActividad As Integer
                ' EnviaInsertSQL returns an Integer that is used as the new row's id.
                idNuevaActividad = EnviaInsertSQL("INSERT INTO Actividades(Actividad) VALUES ('" & txtNombreOportunidad.Text.Replace("'", "''") & "')", baseDatosUtilizando, True, True)

                Dim nuevoGuardado As Integer
                ' Every new opportunity gets the default stage "Sin estado", white, order 0.
                ' idNuevaActividad holds the id returned by the Actividades insert, and that is the
                ' IdActividad the stage is linked to; 0 is a failed insert, with no stage to add.
                If idNuevaActividad = 0 Then
                    strResultado = "0"
                Else
                    ' Colors are stored as the text of a signed ARGB integer; opaque white is
                    ' FFFFFFFF, which ToArgb gives as -1.
                    nuevoGuardado = EnviaInsertSQL("INSERT INTO Estados(NombreEstado, Color, Orden, IdActividad) VALUES ('Sin estado', '" & System.Drawing.Color.White.ToArgb & "', '0', " & idNuevaActividad & ")", baseDatosUtilizando, True, True)
                End If
            End If
        Else
            If txtNombreOportunidad.Text.Trim = "" Then
                MsgBox("El nombre de la oportunidad no puede estar vacío.", MsgBoxStyle.Exclamation)
                VaciarCampos()
            Else
                ' SelectedItem is typed Object, so .IdActividad is resolved late-bound on the
                ' Actividad at run time.
                strResultado = EnviaSQL("UPDATE Actividades SET Actividad='" & txtNombreOportunidad.Text.Replace("'", "''") & "' WHERE IdActividad=" & lstOportunidades.SelectedItem.IdActividad, baseDatosUtilizando, True, True)
            End If
        End If

        ' Only the UPDATE path and a failed insert set strResultado. After an insert, or after an
        ' empty-name warning, the form leaves edit mode and reloads.
        If Not strResultado = "" Then
            MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
        Else
            HabilitarCampos(False)
            CargarOportunidades()
        End If
    End Sub

    Private Sub lstOportunidades_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOportunidades.SelectedIndexChanged
        ' The stage panel shows only while an opportunity is selected, as its stages belong to it.
        panelEstados.Visible = lstOportunidades.SelectedItem IsNot Nothing
        ' Any stage edit in progress is abandoned when the opportunity changes, since the stage
        ' fields belonged to the previous one.
        HabilitarCamposEstado(False)
        VaciarCamposEstado()

        CargarOportunidadSeleccionada()
    End Sub

    Sub CargarOportunidadSeleccionada()
        ' Nothing is loaded when the selection is cleared, so the name box and stage list keep
        ' their contents until cleared elsewhere.
        If Not IsNothing(lstOportunidades.SelectedItem) Then
            Dim actividad As Actividad = lstOportunidades.SelectedItem
            txtNombreOportunidad.Text = actividad.NombreActividad
            CargarEstados()
        End If
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Sub CargarEstadoSeleccionado()
        If Not IsNothing(lstEstados.SelectedItem) Then
            Dim estado As Estado = lstEstados.SelectedItem
            ' A non-empty txtId is what later makes cmdGuardarEstado update this stage instead of
            ' inserting.
            txtId.Text = estado.IdEstado
            txtNombreEstado.Text = estado.NombreEstado
            ' NumericUpDown throws if Orden lies outside spinOrden's Minimum to Maximum range.
            spinOrden.Value = estado.Orden

            Try
                ' Color is a string converted implicitly to Integer; an empty or non-numeric value
                ' throws, and the empty Catch then leaves the label with its previous color.
                lblColor.BackColor = Drawing.Color.FromArgb(estado.Color)
            Catch
            End Try
        End If
    End Sub

    Private Sub cmdNuevoEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevoEstado.Click
        txtId.Clear()
        txtNombreEstado.Clear()
        ' A new stage starts with the form's background color, and that is the color saved unless
        ' another is chosen.
        lblColor.BackColor = Me.BackColor
        spinOrden.Value = 0

        HabilitarCamposEstado(True)
        txtNombreEstado.Focus()
    End Sub
    Sub HabilitarCamposEstado(ByVal Habilitar As Boolean)
        txtNombreEstado.ReadOnly = Not Habilitar
        ' txtBuscar is locked during stage editing too, since a reload would hide the panel and
        ' clear the stages being edited.
        txtBuscar.ReadOnly = Habilitar
        cmdGuardarEstado.Enabled = Habilitar
        cmdCancelarEstado.Enabled = Habilitar
        cmdElegirColor.Enabled = Habilitar
        cmdNuevoEstado.Enabled = Not Habilitar
        cmdEditarEstado.Enabled = Not Habilitar
        cmdEliminarEstado.Enabled = Not Habilitar
        spinOrden.Enabled = Habilitar

        ' The same opportunity controls are locked as in HabilitarCampos, so the opportunity that
        ' owns the stage cannot change mid-edit.
        lstOportunidades.Enabled = Not Habilitar
        lstEstados.Enabled = Not Habilitar
        cmdNuevo.Enabled = Not Habilitar
        cmdEditar.Enabled = Not Habilitar
        cmdEliminar.Enabled = Not Habilitar
        cmdCerrar.Enabled = Not Habilitar
    End Sub


    Private Sub cmdElegirColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElegirColor.Click
        Dim cd As New ColorDialog

        ' Only OK applies the choice; the label's BackColor is the value that cmdGuardarEstado
        ' later saves.
        If (cd.ShowDialog() = DialogResult.OK) Then
            lblColor.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdEditarEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditarEstado.Click
        If IsNothing(lstEstados.SelectedItem) Then
            MsgBox("Debe seleccionar un estado.", MsgBoxStyle.Exclamation)
        Else
            ' The default "Sin estado" stage can only have its order changed: its name box, color
            ' button and delete button stay locked during the edit.
            If lstEstados.SelectedItem.NombreEstado = "Sin estado" Then
                HabilitarCamposEstado(True)
                txtNombreEstado.ReadOnly = True
                cmdElegirColor.Enabled = False
                lblColor.Enabled = False
                cmdEliminarEstado.Enabled = False
            Else
                HabilitarCamposEstado(True)
            End If
        End If
    End Sub

    Private Sub cmdCancelarEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelarEstado.Click
        HabilitarCamposEstado(False)
    End Sub

    Private Sub cmdEliminarEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminarEstado.Click
        If IsNothing(lstEstados.SelectedItem) = False Then
            Dim actividad As Actividad = lstOportunidades.SelectedItem
            Dim estado As Estado = lstEstados.SelectedItem
            ' The protection goes by name, so any stage called "Sin estado" is treated as the
            ' required one.
            If estado.NombreEstado = "Sin estado" Then
                MsgBox("Este estado no se puede eliminar, es obligatorio.")
            Else
                Dim result As MsgBoxResult

                result = MsgBox("¿Está seguro que desea eliminar el estado " & txtNombreEstado.Text & "?", MsgBoxStyle.YesNo)

                If result = MsgBoxResult.Yes Then
                    Dim strResultado As String
                    strResultado = EnviaSQL("DELETE FROM Estados WHERE IdEstado=" & estado.IdEstado & "", baseDatosUtilizando, True, True)
                    If strResultado = "" Then
                        ' VaciarCamposEstado also clears txtId, so the next stage save is treated as
                        ' an insert unless a stage is selected again.
                        VaciarCamposEstado()
                        CargarEstados()
                    Else
                        MsgBox("Se ha producido un error.")
                    End If
                End If
            End If
        Else
            MsgBox("Para poder eliminar un estado debe tenerlo seleccionado en la lista.", MsgBoxStyle.OkOnly, NOMBRE_APLICACION)
        End If
    End Sub

    Private Sub cmdGuardarEstado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardarEstado.Click
        Dim strResultado As String = ""
        Dim strResultado2 As String = ""
        ' An empty txtId means insert; it is empty after cmdNuevoEstado or a stage delete and
        ' filled by selecting a stage.
        If txtId.Text = "" Then
            If txtNombreEstado.Text.Trim = "" Then
                MsgBox("El nombre del estado no puede estar vacío.", MsgBoxStyle.Exclamation)
                VaciarCamposEstado()
            Else
                Dim nuevoGuardado As Integer
                ' The new stage is linked to the selected opportunity, which exists whenever the
                ' stage panel is visible.
                nuevoGuardado = EnviaInsertSQL("INSERT INTO Estados(NombreEstado, Color, Orden, IdActividad) VALUES ('" & txtNombreEstado.Text.Replace("'", "''") & "', '" & lblColor.BackColor.ToArgb & "', '" & spinOrden.Value & "', '" & lstOportunidades.SelectedItem.IdActividad & "')", baseDatosUtilizando, True, True)

                If nuevoGuardado = 0 Then
                    MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
                End If
            End If
        Else
            If txtNombreEstado.Text.Trim = "" Then
                MsgBox("El nombre del estado no puede estar vacío.", MsgBoxStyle.Exclamation)
                VaciarCamposEstado()
            Else
                ' The stage to update is taken from txtId, which was filled when the stage was
                ' selected.
                strResultado = EnviaSQL("UPDATE Estados SET NombreEstado='" & txtNombreEstado.Text.Replace("'", "''") & "', Color='" & lblColor.BackColor.ToArgb & "', Orden='" & spinOrden.Value & "' WHERE IdEstado=" & txtId.Text, baseDatosUtilizando, True, True)
            End If
        End If

        ' On success the form leaves stage edit mode and reloads the list so the saved name, color
        ' and order appear in Orden sequence.
        If Not strResultado = "" Or Not strResultado2 = "" Then
            MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
        Else
            HabilitarCamposEstado(False)
            CargarEstados()
        End If
    End Sub

    Private Sub lstEstados_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEstados.SelectedIndexChanged
        ' Each stage selection overwrites the stage fields, including txtId, with that stage's
        ' stored values.
        CargarEstadoSeleccionado()
    End Sub

End Class
