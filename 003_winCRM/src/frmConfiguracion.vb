''' <summary>
''' Lets the user edit the local preferences stored in My.Settings (technician, department, import
''' days, default task types, use of the assigned technician) and the shared ControlAcceso flag in
''' the Auxiliar table. On load, the combo boxes are filled from the database in baseDatosUtilizando
''' and the saved values are preselected. CargarTecnicos also calls CargarDepartamentos, so
''' reloading technicians refreshes departments too. Saving writes the settings, picks the database
''' again from EstadoConexion, works out TecnicoAdministrador again, and rebuilds the title of the
''' top-level window.
''' </summary>
Public Class frmConfiguracion

    Private Sub frmConfiguracion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The saved name is shown before the database is probed, so it is still visible when the
        ' database cannot be reached and no list is loaded.
        cboTecnico.Text = My.Settings.Tecnico

        If probarBBDDAccesible(baseDatosUtilizando) Then
            CargarTecnicos()
            CargarTiposTarea()
            spinDiasImportacion.Value = My.Settings.DiasImportacion
            ' Only administrators may pick another technician or change access control, and the
            ' access-control box is hidden in the single-user version.
            cboTecnico.Enabled = TecnicoAdministrador
            chUtilizarTecnicoAsignado.Checked = My.Settings.UtilizarTecnicoAsignado
            chControlAcceso.Visible = Not VersionMonopuesto
            chControlAcceso.Enabled = TecnicoAdministrador
            ' The box is ticked only when the stored value reads exactly "1".
            chControlAcceso.Checked = LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='ControlAcceso'", baseDatosUtilizando, 1) = "1"
        End If
    End Sub

    Sub CargarTecnicos()
        cboTecnico.Items.Clear()

        Dim ds As DataSet = SelectSQL("SELECT NombreTecnico FROM Tecnicos ORDER BY NombreTecnico ASC", baseDatosUtilizando)
        Dim intPosicionTecnico As Integer = 0
        Dim i As Integer = 0
        For Each myRow As DataRow In ds.Tables(0).Rows
            cboTecnico.Items.Add(myRow("NombreTecnico"))
            ' With rows Ana, Luis and Marta and a saved technician Luis, the index becomes 1. If
            ' no row matches, the index stays 0 and the first technician is selected.
            If myRow("NombreTecnico") = My.Settings.Tecnico Then
                intPosicionTecnico = i
            End If
            i = i + 1
        Next

        ' If the table is empty, setting index 0 throws. The exception is swallowed, so
        ' CargarDepartamentos is skipped and the department list stays cleared.
        Try
            cboTecnico.SelectedIndex = intPosicionTecnico
            CargarDepartamentos()
        Catch ex As Exception
        End Try
    End Sub

    Sub CargarTiposTarea()
        cboTareasDefecto.Items.Clear()
        cboPlanificacionDefecto.Items.Clear()

        Dim ds As DataSet = SelectSQL("SELECT NombreTipoTarea FROM TiposTarea ORDER BY NombreTipoTarea", baseDatosUtilizando)
        For Each myRow As DataRow In ds.Tables(0).Rows
            cboTareasDefecto.Items.Add(myRow(0))
            cboPlanificacionDefecto.Items.Add(myRow(0))
        Next

        ' An empty setting selects the first type, if TiposTarea has any.
        If My.Settings.TareaPorDefecto = "" Then
            If cboTareasDefecto.Items.Count > 0 Then cboTareasDefecto.SelectedIndex = 0
        Else
            cboTareasDefecto.Text = My.Settings.TareaPorDefecto
        End If

        If My.Settings.PlanificacionTareaPorDefecto = "" Then
            If cboPlanificacionDefecto.Items.Count > 0 Then cboPlanificacionDefecto.SelectedIndex = 0
        Else
            cboPlanificacionDefecto.Text = My.Settings.PlanificacionTareaPorDefecto
        End If
    End Sub

    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        My.Settings.Tecnico = cboTecnico.Text

        ' Apostrophes are doubled to fit the name in the SQL literal, so O'Neil is sent as
        ' 'O''Neil'. The department is stored by id, which is what CargarDepartamentos matches on.
        Dim IdDepartamento As Integer = LeeUnCampo("SELECT IdDepartamento FROM Departamentos WHERE NombreDepartamento='" & Replace(cboDepartamento.Text, "'", "''") & "'", baseDatosUtilizando, 1)
        My.Settings.IdDepartamento = IdDepartamento

        My.Settings.DiasImportacion = spinDiasImportacion.Value

        My.Settings.TareaPorDefecto = cboTareasDefecto.Text
        My.Settings.PlanificacionTareaPorDefecto = cboPlanificacionDefecto.Text

        My.Settings.UtilizarTecnicoAsignado = chUtilizarTecnicoAsignado.Checked

        ' Only administrators write the shared access-control flag.
        If TecnicoAdministrador Then
            If chControlAcceso.Checked Then
                EnviaSQL("UPDATE Auxiliar SET Valor='1' WHERE Clave='ControlAcceso'", baseDatosUtilizando, True, True)
            Else
                EnviaSQL("UPDATE Auxiliar SET Valor='0' WHERE Clave='ControlAcceso'", baseDatosUtilizando, True, True)
            End If
        End If

        My.Settings.Save()

        ' The connection is chosen again from the saved connection state. Any state other than
        ' Online or Offline leaves baseDatosUtilizando as it was.
        If My.Settings.EstadoConexion = TipoConexion.Online Then
            baseDatosUtilizando = My.Settings.BDDWinCRMGeneral
        ElseIf My.Settings.EstadoConexion = TipoConexion.Offline Then
            baseDatosUtilizando = My.Settings.BDD
        End If

        MsgBox("Datos guardados correctamente", MsgBoxStyle.Information)

        Dim inicioVentana As String = Me.Parent.TopLevelControl.Text
        Dim añadir As String = ""

        ' Any technician whose Administrador is not 'False' counts as an existing administrator.
        Dim HayAdministradores As Boolean = CadenaSiNull(LeeUnCampo("SELECT IdTecnico FROM Tecnicos WHERE Administrador <> 'False'", baseDatosUtilizando, 1)) <> ""

        ' If no administrator exists, every technician is treated as one. Otherwise, only a
        ' technician whose Administrador field reads "True" is. Administrators get " *" appended
        ' to the title.
        If Not HayAdministradores Or (HayAdministradores And LeeUnCampo("SELECT Administrador FROM Tecnicos WHERE NombreTecnico='" & Replace(My.Settings.Tecnico, "'", "''") & "'", baseDatosUtilizando, 1) = "True") Then
            TecnicoAdministrador = True
            añadir = " *"
        Else
            TecnicoAdministrador = False
        End If

        With Me.Parent.TopLevelControl
            ' The first two dash-separated parts of the title are kept and the technician is
            ' replaced, so "WinCRM - Empresa - Ana *" becomes "WinCRM - Empresa - Luis". The title
            ' needs at least one dash, or index 1 throws.
            .Text = inicioVentana.Split("-"c)(0) & "-" & _
                    inicioVentana.Split("-"c)(1) & "- " & _
                    My.Settings.Tecnico & _
                    añadir
        End With

        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdRutaBDDCentral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRutaBDDCentral.Click
        ' This connection string points to WinCRM.sdf beside the executable. The central database
        ' equals it only in the single-user version.
        Dim ConexionWinCRM As String = "Data Source=" & Application.StartupPath & "\WinCRM.sdf;Provider=Microsoft.sqlserver.ce.oledb.3.5; ssce:database password=<DATABASE_PASSWORD>; ssce:max database size=4000;"

        If My.Settings.BDDWinCRMGeneral = ConexionWinCRM Then
            Dim respuesta As MsgBoxResult = MsgBox("Usted está utilizando la versión monopuesto. Para comprar la versión multiusuario contacte con Proveedor Ejemplo S.L. (ventas@proveedor.example, +34 900 000 000 - www.proveedor.example). ¿Desea acceder a la pantalla de configuración de la base de datos central?", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
            If respuesta = MsgBoxResult.Yes Then
                Dim f As New frmIntroducirBBDDCentral
                f.ShowDialog()
                ' After the dialog, both lists are reloaded from whatever database is now in use.
                CargarDepartamentos()
                CargarTecnicos()
            End If
        Else
            Dim f As New frmIntroducirBBDDCentral
            f.ShowDialog()

            ' The lists are reloaded only while the application is not fully disabled.
            If Not TodoDeshabilitado Then
                CargarDepartamentos()
                CargarTecnicos()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from CargarTecnicos and after the database dialog, so the list always reflects the
    ''' current baseDatosUtilizando.
    ''' </summary>
    Sub CargarDepartamentos()

        cboDepartamento.Items.Clear()

        Dim ds As DataSet = SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos ORDER BY NombreDepartamento ASC", baseDatosUtilizando)
        Dim intPosicionDepartamento As Integer = 0
        Dim i As Integer = 0
        For Each myRow As DataRow In ds.Tables(0).Rows
            cboDepartamento.Items.Add(myRow("NombreDepartamento"))
            ' Matched by id, not name; no match selects the first department, and an empty table
            ' selects none.
            If myRow("IdDepartamento") = My.Settings.IdDepartamento Then
                intPosicionDepartamento = i
            End If
            i = i + 1
        Next

        If cboDepartamento.Items.Count > 0 Then cboDepartamento.SelectedIndex = intPosicionDepartamento

    End Sub

    Private Sub frmConfiguracion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+D shows a plain message box.
        If e.Control And e.KeyCode = Keys.D Then
            MsgBox("Hola")
        End If
    End Sub

    Private Sub frmConfiguracion_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' A click within the top-left 5 by 5 pixels of the form shows both saved connection
        ' strings.
        If e.X < 5 And e.Y < 5 Then
            MsgBox("BDD General: " & My.Settings.BDDWinCRMGeneral & vbCrLf & _
                   "BDD Local: " & My.Settings.BDD)
        End If
    End Sub
End Class
