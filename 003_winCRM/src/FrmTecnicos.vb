''' <summary>
''' Maintains the Tecnicos table (technicians) through a searchable list and a detail panel that
''' moves between a read-only view mode and an edit mode. CargarTecnicos fills the list with Tecnico
''' objects. Selecting one copies it into the detail controls, and those controls are the only
''' source that Guardar writes back. HabilitarCampos decides which controls unlock based on whether
''' the user is an administrator, is viewing their own record, or is viewing someone else's. The
''' Temp flag is set by Nuevo and cleared by Guardar or Cancelar, and it limits the
''' username-uniqueness check to new records. The Auxiliar settings decide whether the username and
''' password fields exist and whether the vendor field is shown.
''' </summary>
Public Class frmTecnicos

    ''' <summary>
    ''' This is read once, when the form instance is created, so a change in Auxiliar is seen only
    ''' when the form is opened again. Only the exact value "1" turns access control on. It decides
    ''' whether the username and password controls are shown and whether Guardar requires and stores
    ''' them.
    ''' </summary>
    Private TieneControlAcceso As Boolean = CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='ControlAcceso'", baseDatosUtilizando, 1)) = "1"

    Private Sub frmTecnicos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CargarTecnicos()
        ' The form opens in view mode, where the list is usable and Guardar and Cancelar are
        ' disabled.
        HabilitarCampos(False)

        If VersionMonopuesto Then
            chbPuedeTrabajarDesconectado.Visible = False
            chbRecibirEmail.Visible = False
            chkAccesoReporting.Visible = False
        End If

        lblNombreUsuario.Visible = TieneControlAcceso
        lblContraseña.Visible = TieneControlAcceso
        txtUsuarioTecnico.Visible = TieneControlAcceso
        txtContraseñaTecnico.Visible = TieneControlAcceso
        chkAdministrador.Visible = TieneControlAcceso

        ' The vendor field appears when either of the two connection-string settings holds
        ' non-blank text. If both are empty or whitespace, the field is hidden, although Guardar
        ' still writes its (normally empty) text.
        If CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionEW1'", baseDatosUtilizando, 1)).Trim <> "" OrElse CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionEW2'", baseDatosUtilizando, 1)).Trim <> "" Then
            txtVendedorEW.Visible = True
            lblVendedorEW.Visible = True
        Else
            txtVendedorEW.Visible = False
            lblVendedorEW.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This rebuilds the list from scratch on every call, so the current selection is lost. Each
    ''' row becomes a Tecnico holding every column the detail panel needs. Later code reads only
    ''' that object and does not query the row again.
    ''' </summary>
    Public Sub CargarTecnicos()
        lstTecnicos.Items.Clear()

        Dim Condicion As String = ""
        If txtBuscar.Text.Trim <> "" Then
            ' The search matches a substring of either the name or the email. Single quotes are
            ' doubled so the text stays inside the SQL literal; for example, O'Neil becomes LIKE
            ' '%O''Neil%'.
            Condicion = " WHERE NombreTecnico LIKE '%" + txtBuscar.Text.Replace("'", "''") + "%' OR EmailTecnico LIKE '%" + txtBuscar.Text.Replace("'", "''") + "%'"
        End If

        Dim dsTecnicos As DataSet = SelectSQL("SELECT * FROM Tecnicos " + Condicion + " ORDER BY NombreTecnico", baseDatosUtilizando)
        For Each drTecnico As DataRow In dsTecnicos.Tables(0).Rows
            Dim unTecnico As New Tecnico
            unTecnico.Codigo = CStr(drTecnico("IdTecnico"))
            unTecnico.Nombre = CStr(drTecnico("NombreTecnico"))
            unTecnico.EMail = CadenaSiNull(drTecnico("EmailTecnico"))
            ' The flag columns are read as numbers, where null counts as 0 and any non-zero value
            ' counts as set.
            unTecnico.PuedeTrabajarDesconectado = (CeroSiNull(drTecnico("PuedeTrabajarDesconectado")) <> 0)
            unTecnico.RecibirEmailResidente = (CeroSiNull(drTecnico("RecibirEmailResidente")) <> 0)
            unTecnico.PuedeAccederReporting = (CeroSiNull(drTecnico("PuedeAccederReporting")) <> 0)
            unTecnico.Administrador = (CeroSiNull(drTecnico("Administrador")) <> 0)
            unTecnico.NombreUsuario = CadenaSiNull(drTecnico("NombreUsuario"))
            unTecnico.Contraseña = CadenaSiNull(drTecnico("Contraseña"))
            unTecnico.VendedorEW = CadenaSiNull(drTecnico("VendedorEW"))

            lstTecnicos.Items.Add(unTecnico)
        Next
    End Sub

    Private Sub txtBuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscar.TextChanged
        ' This runs on every keystroke, so each character typed triggers a new query and a full
        ' reload of the list.
        CargarTecnicos()
    End Sub

    Private Sub lstTecnicos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTecnicos.SelectedIndexChanged
        ' The selected record is loaded first because the next check looks up the name for the id
        ' now held in txtId. A non-administrator can edit only the record whose name matches the
        ' technician stored in the application settings.
        CargarTecnicoSeleccionado()

        If Not TecnicoAdministrador And My.Settings.Tecnico <> LeeUnCampo("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico='" + txtId.Text + "'", baseDatosUtilizando, 1) Then
            cmdEditar.Enabled = False
        Else
            cmdEditar.Enabled = True
        End If
    End Sub

    Public Sub CargarTecnicoSeleccionado()
        ' A null selection, such as after a list reload, leaves the detail controls exactly as
        ' they were.
        If Not lstTecnicos.SelectedItem Is Nothing Then
            Dim unTecnico As Tecnico = CType(lstTecnicos.SelectedItem, Tecnico)
            txtId.Text = unTecnico.Codigo
            txtNombre.Text = unTecnico.Nombre
            txtEmail.Text = unTecnico.EMail
            chbPuedeTrabajarDesconectado.Checked = unTecnico.PuedeTrabajarDesconectado
            chbRecibirEmail.Checked = unTecnico.RecibirEmailResidente
            chkAccesoReporting.Checked = unTecnico.PuedeAccederReporting
            chkAdministrador.Checked = unTecnico.Administrador
            txtUsuarioTecnico.Text = unTecnico.NombreUsuario
            ' This shows the stored Contraseña value as it is. cmdEditar replaces it with the
            ' output of desencriptar when editing starts.
            txtContraseñaTecnico.Text = unTecnico.Contraseña
            txtVendedorEW.Text = unTecnico.VendedorEW
        End If
    End Sub

    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        txtId.Clear()
        txtNombre.Clear()
        txtEmail.Clear()
        chbPuedeTrabajarDesconectado.Checked = False
        chbRecibirEmail.Checked = False
        HabilitarCampos(True)
        txtNombre.Focus()

        txtUsuarioTecnico.Clear()
        txtContraseñaTecnico.Clear()
        txtVendedorEW.Clear()
        chkAccesoReporting.Checked = False
        chkAdministrador.Checked = False

        ' Temp marks that a new record is being created, which makes txtUsuarioTecnico_Leave check
        ' that the username is unique.
        Temp = True
    End Sub

    ''' <summary>
    ''' Habilitar True means edit mode and False means view mode. While editing, the list and the
    ''' search box are locked so the selection cannot change under the open form. The
    ''' non-administrator branches compare the record in txtId with the current technician, so txtId
    ''' must already hold the intended record when this is called.
    ''' </summary>
    Public Sub HabilitarCampos(ByVal Habilitar As Boolean)
        If TecnicoAdministrador Then
            txtNombre.ReadOnly = Not Habilitar
            txtEmail.ReadOnly = Not Habilitar
            txtBuscar.ReadOnly = Habilitar
            cmdGuardar.Enabled = Habilitar
            cmdCancelar.Enabled = Habilitar
            chbPuedeTrabajarDesconectado.Enabled = Habilitar
            chbRecibirEmail.Enabled = Habilitar
            txtUsuarioTecnico.ReadOnly = Not Habilitar
            txtContraseñaTecnico.ReadOnly = Not Habilitar
            txtVendedorEW.ReadOnly = Not Habilitar
            chkAccesoReporting.Enabled = Habilitar
            chkAdministrador.Enabled = Habilitar
            lstTecnicos.Enabled = Not Habilitar

            cmdNuevo.Enabled = (Not Habilitar)
            cmdEditar.Enabled = (Not Habilitar)
            cmdEliminar.Enabled = (Not Habilitar)
            cmdCerrar.Enabled = (Not Habilitar)

        ElseIf My.Settings.Tecnico = LeeUnCampo("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico='" + txtId.Text.Trim + "'", baseDatosUtilizando, 1) Then  'si soy yo
            txtNombre.ReadOnly = True
            txtEmail.ReadOnly = True
            txtBuscar.ReadOnly = Habilitar
            cmdGuardar.Enabled = Habilitar
            cmdCancelar.Enabled = Habilitar
            chbPuedeTrabajarDesconectado.Enabled = False
            chbRecibirEmail.Enabled = False
            txtUsuarioTecnico.ReadOnly = False
            txtContraseñaTecnico.ReadOnly = False
            txtVendedorEW.ReadOnly = True
            chkAccesoReporting.Enabled = False
            chkAdministrador.Enabled = False
            lstTecnicos.Enabled = Not Habilitar

            cmdNuevo.Enabled = False
            cmdEditar.Enabled = (Not Habilitar)
            cmdEliminar.Enabled = False
            cmdCerrar.Enabled = (Not Habilitar)
        Else
            txtNombre.ReadOnly = True
            txtEmail.ReadOnly = True
            txtBuscar.ReadOnly = Habilitar
            cmdGuardar.Enabled = Habilitar
            cmdCancelar.Enabled = Habilitar
            chbPuedeTrabajarDesconectado.Enabled = False
            chbRecibirEmail.Enabled = False
            txtUsuarioTecnico.ReadOnly = True
            txtContraseñaTecnico.ReadOnly = True
            txtVendedorEW.ReadOnly = True
            chkAccesoReporting.Enabled = False
            chkAdministrador.Enabled = False
            lstTecnicos.Enabled = Not Habilitar

            cmdNuevo.Enabled = False
            ' This keeps Edit enabled for someone else's record, but
            ' lstTecnicos_SelectedIndexChanged disables it again whenever the selection changes.
            cmdEditar.Enabled = True
            cmdEliminar.Enabled = False
            cmdCerrar.Enabled = (Not Habilitar)
        End If
    End Sub

    Private Sub cmdEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditar.Click
        If lstTecnicos.SelectedItem Is Nothing Then
            MsgBox("Debes seleccionar un técnico.", MsgBoxStyle.Exclamation)
        Else
            HabilitarCampos(True)
            If lstTecnicos.SelectedItem.Contraseña <> "" Then  'desencripto la contraseña en el txt
                ' Guardar doubles single quotes before calling encriptar, so this Replace undoes
                ' that doubling. A saved a'b is therefore shown as a'b again, not as a''b.
                txtContraseñaTecnico.Text = desencriptar(CStr(lstTecnicos.SelectedItem.Contraseña)).Replace("''", "'")
            End If
        End If
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        If Not lstTecnicos.SelectedItem Is Nothing Then
            Dim unTecnico As Tecnico = CType(lstTecnicos.SelectedItem, Tecnico)
            Dim seg As MsgBoxResult = MsgBox("¿Estás seguro que deseas eliminarlo?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
            If seg = MsgBoxResult.Yes Then
                ' The id is taken from the selected Tecnico object, not from the text box. An
                ' empty result from EnviaSQL means success, and only then are the panel and list
                ' refreshed; on failure the form is left as it was.
                Dim Result As String = EnviaSQL("DELETE FROM Tecnicos WHERE IdTecnico=" + unTecnico.Codigo, baseDatosUtilizando, True, True)
                If Result = "" Then
                    VaciarCampos()
                    CargarTecnicos()
                End If
            End If
        Else
            MsgBox("Para poder eliminar un técnico debes tenerlo seleccionado en la lista.", MsgBoxStyle.Exclamation, NOMBRE_APLICACION)
        End If
    End Sub

    Sub VaciarCampos()
        txtNombre.Clear()
        txtId.Clear()
        txtEmail.Clear()
        chbPuedeTrabajarDesconectado.Checked = False
        chbRecibirEmail.Checked = False

        txtUsuarioTecnico.Clear()
        txtContraseñaTecnico.Clear()
        txtVendedorEW.Clear()
        ' This leaves the reporting box checked after a clear, while cmdNuevo unchecks it. A
        ' record saved straight after a delete or a save therefore gets reporting access unless it
        ' is unchecked.
        chkAccesoReporting.Checked = True
        chkAdministrador.Checked = False
    End Sub

    ''' <summary>
    ''' An empty txtId means insert and a filled one means update by IdTecnico. Both paths run under
    ''' each access-control mode. With access control, username and password are also required and
    ''' the password goes through encriptar. Without it, both columns are written as NULL, which
    ''' clears them on update. Check boxes are sent as the quoted text True or False.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        Dim result As String = ""
        lblUsuarioExistente.Visible = False
        If TieneControlAcceso Then
            If txtId.Text = "" Then
                If txtNombre.Text.Trim = "" Or txtEmail.Text.Trim = "" Or txtUsuarioTecnico.Text = "" Or txtContraseñaTecnico.Text = "" Then
                    MsgBox("No puede haber ningún campo vacío.", MsgBoxStyle.Exclamation)
                    ' Exiting here skips the Temp reset below, so a new record stays marked as
                    ' new.
                    Exit Sub  ' the form stays in edit mode with what was typed
                Else
                    result = EnviaSQL("INSERT INTO Tecnicos(NombreTecnico, EmailTecnico, PuedeTrabajarDesconectado, RecibirEmailResidente, PuedeAccederReporting, Administrador, NombreUsuario, Contraseña, VendedorEW) VALUES ('" + txtNombre.Text.Replace("'", "''") + "', '" + txtEmail.Text.Replace("'", "''") + "', '" + CStr(chbPuedeTrabajarDesconectado.Checked) + "', '" + CStr(chbRecibirEmail.Checked) + "', '" + CStr(chkAccesoReporting.Checked) + "', '" + CStr(chkAdministrador.Checked) + "', '" + txtUsuarioTecnico.Text.Replace("'", "''") + "', '" + encriptar(txtContraseñaTecnico.Text.Replace("'", "''")) + "', '" + txtVendedorEW.Text.Replace("'", "''") + "')", baseDatosUtilizando, True, True)
                End If
            Else
                If txtNombre.Text.Trim = "" Or txtEmail.Text.Trim = "" Or txtUsuarioTecnico.Text = "" Or txtContraseñaTecnico.Text = "" Then
                    MsgBox("No puede haber ningún campo vacío.", MsgBoxStyle.Exclamation)
                    Exit Sub  ' the form stays in edit mode with what was typed
                Else
                    result = EnviaSQL("UPDATE Tecnicos SET NombreTecnico='" + txtNombre.Text.Replace("'", "''") + "', EmailTecnico='" + txtEmail.Text.Replace("'", "''") + "', PuedeTrabajarDesconectado='" + CStr(chbPuedeTrabajarDesconectado.Checked) + "', RecibirEmailResidente='" + CStr(chbRecibirEmail.Checked) + "', PuedeAccederReporting='" + CStr(chkAccesoReporting.Checked) + "', Administrador='" + CStr(chkAdministrador.Checked) + "', NombreUsuario='" + txtUsuarioTecnico.Text.Replace("'", "''") + "', Contraseña='" + encriptar(txtContraseñaTecnico.Text.Replace("'", "''")) + "', VendedorEW='" + txtVendedorEW.Text.Replace("'", "''") + "' WHERE IdTecnico=" + txtId.Text, baseDatosUtilizando, True, True)
                End If
            End If
        Else  'No tiene control de acceso
            If txtId.Text = "" Then
                'inserto
                If txtNombre.Text.Trim = "" Or txtEmail.Text.Trim = "" Then
                    MsgBox("No puede haber ningún campo vacío.", MsgBoxStyle.Exclamation)
                    Exit Sub  ' the form stays in edit mode with what was typed
                Else
                    result = EnviaSQL("INSERT INTO Tecnicos(NombreTecnico, EmailTecnico, PuedeTrabajarDesconectado, RecibirEmailResidente, PuedeAccederReporting, Administrador, NombreUsuario, Contraseña, VendedorEW) VALUES ('" + txtNombre.Text.Replace("'", "''") + "', '" + txtEmail.Text.Replace("'", "''") + "', '" + CStr(chbPuedeTrabajarDesconectado.Checked) + "', '" + CStr(chbRecibirEmail.Checked) + "', '" + CStr(chkAccesoReporting.Checked) + "', '" + CStr(chkAdministrador.Checked) + "', NULL, NULL, '" + txtVendedorEW.Text.Replace("'", "''") + "')", baseDatosUtilizando, True, True)
                End If
            Else
                'actulizo
                If txtNombre.Text.Trim = "" Or txtEmail.Text.Trim = "" Then
                    MsgBox("No puede haber ningún campo vacío.", MsgBoxStyle.Exclamation)
                    Exit Sub  ' the form stays in edit mode with what was typed
                Else
                    result = EnviaSQL("UPDATE Tecnicos SET NombreTecnico='" + txtNombre.Text.Replace("'", "''") + "', EmailTecnico='" + txtEmail.Text.Replace("'", "''") + "', PuedeTrabajarDesconectado='" + CStr(chbPuedeTrabajarDesconectado.Checked) + "', RecibirEmailResidente='" + CStr(chbRecibirEmail.Checked) + "', PuedeAccederReporting='" + CStr(chkAccesoReporting.Checked) + "', Administrador='" + CStr(chkAdministrador.Checked) + "', NombreUsuario=NULL, Contraseña=NULL, VendedorEW='" + txtVendedorEW.Text.Replace("'", "''") + "' WHERE IdTecnico=" + txtId.Text, baseDatosUtilizando, True, True)
                End If
            End If
        End If

        ' On failure the form stays in edit mode with the typed values, so the user can correct
        ' them and retry.
        If result <> "" Then
            MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
        Else
            ' HabilitarCampos runs before VaciarCampos because its own-record check reads txtId,
            ' which still holds the saved id at this point. The list is reloaded last so it shows
            ' the saved values.
            HabilitarCampos(False)
            VaciarCampos()
            CargarTecnicos()
        End If
        ' This clears the new-record mark even after a failed save, so later Leave events skip the
        ' username check.
        Temp = False
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Temp = False
        lblUsuarioExistente.Visible = False
        HabilitarCampos(False)
        ' Because the list was locked during editing, its selection is still the record shown
        ' before editing. Reloading it discards any typed changes, including the password text
        ' produced by desencriptar. With no selection, the fields keep what was typed.
        CargarTecnicoSeleccionado()
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub txtUsuarioTecnico_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsuarioTecnico.Leave
        ' The check runs only while creating a new record with an editable username. Editing an
        ' existing record never runs it, which also avoids matching that record's own username.
        If Temp Then
            If Not txtUsuarioTecnico.ReadOnly Then
                ' If any row already has this username, Guardar is disabled until the name is
                ' changed. Typing an existing name returns its IdTecnico, so the label is shown.
                ' Leaving the field with a free name re-enables Guardar.
                If CadenaSiNull(LeeUnCampo("SELECT IdTecnico FROM Tecnicos WHERE NombreUsuario='" + txtUsuarioTecnico.Text.Replace("'", "''") + "'", baseDatosUtilizando, 1)) <> "" Then
                    lblUsuarioExistente.Visible = True
                    cmdGuardar.Enabled = False
                Else
                    lblUsuarioExistente.Visible = False
                    cmdGuardar.Enabled = True
                End If
            End If
        End If
    End Sub
End Class
