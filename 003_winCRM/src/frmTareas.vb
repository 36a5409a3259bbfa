' Lets the user browse, create, edit and delete the tasks (Tareas) of one client, shown in a grid
' and in an edit panel beside it. On load one shared OleDb connection is opened, the technician,
' task-type and department combos are filled, and CargarDatos fills a DataSet table that is bound
' to the grid; clicking or entering a row calls MuestraTarea to copy that row into the panel.
' Bloquear switches between browse mode and edit mode, and cmdNueva and cmdEditar start a
' one-second timer that counts the task's duration in txtDuracion as "m:ss". Guardar builds an
' UPDATE or an INSERT from the panel, sends it with EnviaSQL, then reloads the grid and shows row
' 0. IdTareaSeleccionada is the shared state that decides which of the two statements is built.
Imports System.Data.OleDb

Public Class frmTareas

    Friend IdClienteSeleccionado As Integer                          ' Cliente que ha viajado al formulario de Tareas
    Friend NombreClienteSeleccionado As String                       ' Nombre de dicho cliente

    Private con As OleDbConnection
    Private daTareas As OleDbDataAdapter
    Private scbComandosSQLTareas As OleDbCommandBuilder
    Private winCRMDataset As DataSet
    ''' <summary>
    ''' Rows of the Tareas DataTable whose IdTarea matches the shown task, refreshed by MuestraTarea
    ''' and MostrarTareaDesdeOtroFormulario.
    ''' </summary>
    Private TareaSeleccionada() As DataRow
    ''' <summary>
    ''' Id of the task shown in the panel; Guardar updates this task when it is above 0 and inserts
    ''' a new one when it is 0, which is the value cmdNueva sets.
    ''' </summary>
    Friend IdTareaSeleccionada As Integer
    Friend WithEvents tmrDuracion As New System.Windows.Forms.Timer         ' Para que vaya contando tiempo en una tarea
    ''' <summary>
    ''' Minutes part of the running count; cmdNueva resets it to 3, so an empty duration box starts
    ''' counting at 3:01.
    ''' </summary>
    Private minutos As Integer = 3
    ''' <summary>
    ''' True while the count is stopped by Pausar; the load handler starts it at False.
    ''' </summary>
    Private Pausado As Boolean
    Friend VengoDeCalendario As Boolean = False             ' Sirve para saber si hemos accedido desde el calendario

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form on a given task: the ids are stored before Load runs, and the load handler
    ''' later looks up the client name and selects idTar in the grid when vengCal is True.
    ''' </summary>
    Public Sub New(ByVal vengCal As Boolean, ByVal idCli As Integer, ByVal idTar As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Guardo el id de la tarea para mostrarla cuando cargen los datos
        IdTareaSeleccionada = idTar
        IdClienteSeleccionado = idCli
        VengoDeCalendario = vengCal
    End Sub

    ''' <summary>
    ''' True is browse mode and False is edit mode; Observaciones is made ReadOnly instead of
    ''' disabled, and cmdBotonInvisible_Click reads that ReadOnly state to tell whether the form is
    ''' editing.
    ''' </summary>
    Public Sub Bloquear(ByVal TrueOrFalse As Boolean)
        ' A true se bloquean las zonas de edición y se desbloquean los controles de navegación,
        ' a false se hace justo lo contrario
        dgvTareas.Enabled = TrueOrFalse
        cmdNueva.Enabled = TrueOrFalse
        cmdEditar.Enabled = TrueOrFalse
        cmdEliminar.Enabled = TrueOrFalse
        cmdGuardar.Enabled = Not (TrueOrFalse)
        cmdCancelar.Enabled = Not (TrueOrFalse)
        cmdPlanificar.Enabled = TrueOrFalse
        cboTecnico.Enabled = Not (TrueOrFalse)
        cboTiposDeTarea.Enabled = Not (TrueOrFalse)
        cboAsunto.Enabled = Not (TrueOrFalse)
        cboDepartamento.Enabled = Not (TrueOrFalse)
        dtpFecha.Enabled = Not (TrueOrFalse)
        dtpHoraInicio.Enabled = Not (TrueOrFalse)
        txtDuracion.Enabled = Not (TrueOrFalse)
        txtObservaciones.ReadOnly = TrueOrFalse
        chkCompletada.Enabled = Not (TrueOrFalse)
    End Sub

    Public Sub CargarTecnicos()
        ' Carga los técnicos en el combo de Técnicos
        Dim cmdTecnicos As New OleDbCommand
        ' Uses the form's shared connection, which frmTareas_Load opens beforehand; the reader is
        ' closed before the command is disposed so the connection can serve the next reader.
        cmdTecnicos.Connection = con
        cmdTecnicos.CommandText = "SELECT IdTecnico, NombreTecnico FROM Tecnicos ORDER BY NombreTecnico ASC"
        Dim dr As OleDbDataReader = cmdTecnicos.ExecuteReader
        Dim Tec As Tecnico
        While dr.Read
            ' Each item is a Tecnico object rather than a string, because Guardar reads IdTecnico
            ' back from cboTecnico.SelectedItem.
            Tec = New Tecnico
            Tec.IdTecnico = dr.Item("IdTecnico")
            Tec.Nombre = dr.Item("NombreTecnico")
            cboTecnico.Items.Add(Tec)
        End While
        dr.Close()
        cmdTecnicos.Dispose()
    End Sub

    Public Sub CargarTiposDeTareas()
        Dim cmdTiposDeTareas As New OleDbCommand
        cmdTiposDeTareas.Connection = con
        cmdTiposDeTareas.CommandText = "SELECT NombreTipoTarea FROM TiposTarea ORDER BY NombreTipoTarea ASC"
        Dim dr As OleDbDataReader = cmdTiposDeTareas.ExecuteReader
        While dr.Read
            ' Task types go in as plain names; Guardar stores the combo text itself, not an id.
            cboTiposDeTarea.Items.Add(dr.Item("NombreTipoTarea"))
        End While
        dr.Close()
        cmdTiposDeTareas.Dispose()
    End Sub

    Public Sub CargarComboAsuntos(ByVal IdCliente As Integer)
        ' Carga los asuntos existentes ya en tareas para ese cliente en el combo de asuntos. Cargará todos los existentes
        ' sin repetición
        cboAsunto.Items.Clear()
        Dim rngLeido As String = ""
        ' Opens its own connection instead of the shared one, and the Finally block closes it even
        ' when the query fails; an error is shown in a message box and the combo keeps the rows
        ' read so far.
        Dim ctx As New OleDbConnection
        Dim comando As New OleDbCommand
        ctx.ConnectionString = baseDatosUtilizando
        Try
            ctx.Open()
            ' DISTINCT gives each subject once, so a subject used by ten tasks appears a single
            ' time; a null subject is added through CadenaSiNull.
            comando.CommandText = "SELECT DISTINCT Asunto FROM Tareas WHERE IdCliente=" & IdCliente & " ORDER BY Asunto ASC"
            comando.Connection = ctx
            Dim dr As OleDbDataReader = comando.ExecuteReader
            While dr.Read
                cboAsunto.Items.Add(CadenaSiNull(dr(0)))
            End While
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            comando.Dispose()
            ctx.Close()
        End Try
    End Sub

    Public Sub CargarDepartamentos()
        cboDepartamento.Items.Clear()
        Dim dsDepartamentos As DataSet = SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos ORDER BY NombreDepartamento", baseDatosUtilizando)
        Dim Cont As Integer = 0
        Dim ContCiclos As Integer = 0
        Dim nom As String
        ' Each department goes in as a Departamento object carrying its id, with the name trimmed.
        For Each dw As DataRow In dsDepartamentos.Tables(0).Rows
            Dim Dpto As Departamento
            Dpto = New Departamento
            Dpto.IdDepartamento = dw("IdDepartamento")
            Dpto.NombreDepartamento = Trim(dw("NombreDepartamento"))
            cboDepartamento.Items.Add(Dpto)
        Next
        ' Preselects the department saved in My.Settings.IdDepartamento by setting the combo text
        ' to its name; Guardar later turns that text back into an id.
        nom = LeeUnCampo("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & My.Settings.IdDepartamento, baseDatosUtilizando, 1)
        cboDepartamento.Text = nom
    End Sub

    Public Sub CargarDatos(Optional ByVal CadenaSQL As String = "")
        ' Carga en el datagrid el contenido de la bbdd
        Dim dt As New DataTable
        ' Fill appends to an existing table, so the old rows are cleared first; otherwise each
        ' reload would show every task twice or more.
        If Not winCRMDataset.Tables("Tareas") Is Nothing Then winCRMDataset.Tables("Tareas").Clear()        ' Limpiar los datos

        If CadenaSQL = "" Then          ' Ver toda la tabla
            CadenaSQL = "SELECT IdTarea, IdCliente, Tareas.IdTecnico, NombreTecnico, TipoTarea, Fecha, "
            CadenaSQL &= "HoraInicio, DuracionTexto, Observaciones, Completada "
            CadenaSQL &= "FROM Tareas JOIN Tecnicos ON Tareas.IdTecnico=Tecnicos.IdTecnico "
            ' Highest ids first, so row 0 of the grid is the task with the largest IdTarea;
            ' Guardar, Cancelar and the delete handler rely on that when they show row 0.
            CadenaSQL &= "WHERE IdCliente=" & IdClienteSeleccionado & " ORDER BY IdTarea DESC, HoraInicio DESC"
        End If
        daTareas = New OleDbDataAdapter(CadenaSQL, con)
        scbComandosSQLTareas = New OleDbCommandBuilder(daTareas)
        ' AddWithKey also loads the primary-key information into the DataTable schema when the
        ' table is filled.
        daTareas.MissingSchemaAction = MissingSchemaAction.AddWithKey
        daTareas.Fill(winCRMDataset, "Tareas")
        dt = winCRMDataset.Tables("Tareas")
        ' Determinar el origen de datos del grid
        dgvTareas.DataSource = dt
        ' Formatear cada columna del grid y elegir las que se quieren ver y las que no
        dgvTareas.Columns("IdTarea").Width = dgvTareas.Columns("IdTarea").MinimumWidth
        dgvTareas.Columns("IdCliente").Width = dgvTareas.Columns("IdCliente").MinimumWidth
        dgvTareas.Columns("IdTecnico").Width = dgvTareas.Columns("IdTecnico").MinimumWidth
        dgvTareas.Columns("NombreTecnico").Width = 100
        dgvTareas.Columns("NombreTecnico").HeaderText = "Nombre Técnico"
        dgvTareas.Columns("TipoTarea").Width = 100
        dgvTareas.Columns("TipoTarea").HeaderText = "Tipo de tarea"
        dgvTareas.Columns("Fecha").Width = 100
        dgvTareas.Columns("HoraInicio").Width = 50
        dgvTareas.Columns("HoraInicio").HeaderText = "Hora inicio"
        dgvTareas.Columns("DuracionTexto").Width = 100
        dgvTareas.Columns("DuracionTexto").HeaderText = "Duración"
        dgvTareas.Columns("Observaciones").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvTareas.Columns("Completada").Width = 120
        ' The id columns stay in the bound table, only hidden; MuestraTarea and
        ' MostrarTareaDesdeOtroFormulario still read their cell values.
        dgvTareas.Columns("IdTarea").Visible = False
        dgvTareas.Columns("IdCliente").Visible = False
        dgvTareas.Columns("IdTecnico").Visible = False
        dgvTareas.Refresh()
    End Sub

    Public Sub VaciarCampos()
        cboTecnico.Text = ""
        cboTiposDeTarea.Text = ""
        cboAsunto.Text = ""
        cboDepartamento.Text = ""
        dtpFecha.Value = Now.Date
        ' Builds today's date with the current hour and minute and no seconds; the string is
        ' converted to Date with the current culture, in day/month/year order.
        Dim TmpHora As Date = Now.Day & "/" & Now.Month & "/" & Now.Year & " " & Now.Hour & ":" & Now.Minute
        dtpHoraInicio.Value = TmpHora
        txtDuracion.Text = ""
        Me.txtObservaciones.Text = ""
        chkCompletada.Checked = False
    End Sub

    Public Sub MuestraTarea(ByVal IndiceEnGrid As Integer)
        ' Buscamos el índice y lo usamos para mostrar la contactación que haya pinchado
        ' el usuario en el datagrid
        Try
            ' Sets the shared selected id, so a later Guardar updates this task; an invalid index
            ' such as -1 from a header click throws here and the empty Catch leaves the panel as
            ' it was.
            Me.IdTareaSeleccionada = dgvTareas.Rows(IndiceEnGrid).Cells("IdTarea").Value
            Dim IdTec As Integer = dgvTareas.Rows(IndiceEnGrid).Cells("IdTecnico").Value
            Me.cboTecnico.Text = LeeUnCampo("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & IdTec, baseDatosUtilizando, 1)
            Me.cboTiposDeTarea.Text = dgvTareas.Rows(IndiceEnGrid).Cells("TipoTarea").Value
            ' Department and subject are not in the grid query, so they are read from the database
            ' by task id.
            Me.cboDepartamento.Text = LeeUnCampo("SELECT Departamentos.NombreDepartamento FROM Departamentos INNER JOIN Tareas ON Departamentos.IdDepartamento=Tareas.IdDepartamento WHERE IdTarea='" & IdTareaSeleccionada & "'", baseDatosUtilizando, 1)
            Me.cboAsunto.Text = CadenaSiNull(LeeUnCampo("SELECT Asunto FROM Tareas WHERE IdTarea='" & IdTareaSeleccionada & "'", baseDatosUtilizando, 1))
            Me.dtpFecha.Value = dgvTareas.Rows(IndiceEnGrid).Cells("Fecha").Value
            ' HoraInicio is stored as text such as "09:05"; a fixed date is prefixed only so it
            ' converts to Date for the time picker, and Guardar reads back just the hour and
            ' minute.
            Dim HoraTmp As Date = "01/01/2016 " & dgvTareas.Rows(IndiceEnGrid).Cells("HoraInicio").Value
            Me.dtpHoraInicio.Value = HoraTmp
            Me.txtDuracion.Text = CadenaSiNull(dgvTareas.Rows(IndiceEnGrid).Cells("DuracionTexto").Value)
            Me.txtObservaciones.Text = CadenaSiNull(dgvTareas.Rows(IndiceEnGrid).Cells("Observaciones").Value)
            If dgvTareas.Rows(IndiceEnGrid).Cells("Completada").Value = True Then
                chkCompletada.Checked = True
            Else
                chkCompletada.Checked = False
            End If

            ' Busco el registro seleccionado en el dataset
            TareaSeleccionada = winCRMDataset.Tables("Tareas").Select("IdTarea=" & IdTareaSeleccionada)

        Catch ex As Exception

        End Try
    End Sub

    Friend Sub MostrarTareaDesdeOtroFormulario(ByVal IdTarea As Integer)
        Try
            ' Busco el registro seleccionado en el dataset
            TareaSeleccionada = winCRMDataset.Tables("Tareas").Select("IdTarea=" & IdTarea)
            ' Counts grid rows until the one whose IdTarea matches; when none matches, the panel
            ' and the selection stay as they were.
            Dim RowIndex As Integer = 0
            For Each Fila In dgvTareas.Rows
                If Fila.Cells("IdTarea").Value = IdTarea Then
                    ' Llamo al sub de mostrar los datos de la tarea
                    MuestraTarea(RowIndex)
                    ' Row 0 is selected after binding, so its highlight is removed before the
                    ' found row is highlighted.
                    dgvTareas.Rows(0).Selected = False
                    dgvTareas.Rows(RowIndex).Selected = True
                    Exit For
                End If
                RowIndex = RowIndex + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Function Guardar() As Boolean
        ' Comprueban los datos y guarda el registro
        Dim Sql As String = ""
        Dim RespuestaEnviarSQL As String = ""
        ' Comprobar la hora
        Dim Hora As String = Strings.Right("0" & CStr(Me.dtpHoraInicio.Value.Hour), 2) & ":" & Strings.Right("0" & CStr(Me.dtpHoraInicio.Value.Minute), 2)
        If IsDate(Me.dtpHoraInicio.Value) = False Then
            MsgBox("La hora de inicio de la cita no está correctamente escrita. Se asignará automáticamente las 08:00.")
        End If
        ' Calcular la duración de la tarea (seconds, from "m:ss" or from whole minutes with no colon)
        Dim Duracion As Integer = Val(txtDuracion.Text) * 60 + If(InStr(txtDuracion.Text, ":") > 0, Val(Mid(txtDuracion.Text, InStr(txtDuracion.Text, ":") + 1)), 0)
        Dim Dur As String = txtDuracion.Text
        Dim TareaCompletada As Integer
        If chkCompletada.Checked = True Then
            TareaCompletada = 1
        Else
            TareaCompletada = 0
        End If
        ' An empty box or "0:00" gives 0 here, and that 0 is replaced by 30 before saving.
        If Duracion = 0 Then
            MsgBox("La duración de la cita no es correcta. Se asignarán por defecto 30 minutos.")
            Duracion = 30
        End If

        ' Only technician and task type are required; when either is blank nothing is sent and
        ' False keeps the form in edit mode, since cmdGuardar_Click relocks only on True.
        If cboTecnico.Text.Trim <> "" And cboTiposDeTarea.Text.Trim <> "" Then      'Chequeos previos antes de guardar
            Dim Asunto As String = Replace(cboAsunto.Text, "'", " ")              ' Quito las comillas simples del campo asunto
            ' Turns the department name shown in the combo back into its id, doubling single
            ' quotes in the name.
            Dim IdDepartamento As Integer = LeeUnCampo("SELECT IdDepartamento FROM Departamentos WHERE NombreDepartamento='" & cboDepartamento.Text.Replace("'", "''") & "'", baseDatosUtilizando, 1)
            If IdTareaSeleccionada > 0 Then         ' Es decir, si es un registro que clica el usuario, así que es un update
                sql = "UPDATE Tareas SET "
                ' Reads IdTecnico from the selected Tecnico object, so a technician must be
                ' selected from the combo list, not just typed.
                sql &= "IdTecnico='" & cboTecnico.SelectedItem.IdTecnico & "', "
                sql &= "TipoTarea='" & cboTiposDeTarea.Text.Replace("'", "''") & "', "
                sql &= "Asunto='" & Asunto & "', "
                sql &= "IdDepartamento='" & IdDepartamento & "', "
                sql &= "Fecha='" & FechaFormatoSQLDe(dtpFecha.Value) & "', "
                sql &= "Duracion='" & Duracion & "', "
                sql &= "DuracionTexto='" & Dur.Replace("'", "''") & "', "
                sql &= "HoraInicio='" & Hora & "', "
                sql &= "Observaciones='" & txtObservaciones.Text.Replace("'", "''") & "', "
                sql &= "Completada='" & TareaCompletada & "' "
                ' In offline mode the updated row is also marked PendienteTraspaso=1.
                If My.Settings.EstadoConexion = TipoConexion.Offline Then
                    sql &= ", PendienteTraspaso='" & 1 & "' "
                End If
                sql &= "WHERE IdTarea=" & IdTareaSeleccionada
            Else
                ' Si tiene el valor 0 es que se va a insertar una nueva tarea
                If My.Settings.EstadoConexion = TipoConexion.Offline Then
                    ' Only when the connection string names WinCRM_D.sdf is the id computed here:
                    ' with a highest IdTarea of 41 the new task gets 42.
                    If InStr(baseDatosUtilizando, "WinCRM_D.sdf") > 0 Then
                        ' Asignar el índice, ya que no es autonumérico en esta base de datos
                        Dim Indice As Integer = LeeUnCampo("SELECT MAX(IdTarea) FROM Tareas", baseDatosUtilizando, 1) + 1
                        sql = "INSERT INTO Tareas (IdTarea, IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion,DuracionTexto, Observaciones, HoraInicio, PendienteTraspaso, Completada) VALUES ('" & Indice & "',"
                    Else
                        sql = "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion,DuracionTexto, Observaciones, HoraInicio, PendienteTraspaso, Completada) VALUES ("
                    End If
                Else
                    sql = "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion,DuracionTexto, Observaciones, HoraInicio, Completada) VALUES ("
                End If
                ' Values follow the column order of the INSERT chosen above; the extra 1 for
                ' PendienteTraspaso is added only in offline mode, matching the column lists that
                ' include it.
                sql &= "'" & IdClienteSeleccionado & "', "
                sql &= "'" & cboTecnico.SelectedItem.IdTecnico & "', "
                sql &= "'" & cboTiposDeTarea.Text.Replace("'", "''") & "', "
                sql &= "'" & Asunto & "', "
                sql &= "'" & IdDepartamento & "', "
                sql &= "'" & FechaFormatoSQLDe(dtpFecha.Value) & "', "
                sql &= "'" & Duracion & "', "
                sql &= "'" & Dur.Replace("'", "''") & "', "
                sql &= "'" & Me.txtObservaciones.Text.Replace("'", "''") & "', "
                sql &= "'" & Hora & "', "
                If My.Settings.EstadoConexion = TipoConexion.Offline Then
                    sql &= "'" & 1 & "', "
                End If
                sql &= "'" & TareaCompletada & "') "
            End If

            ' Enviar la SQL
            RespuestaEnviarSQL = EnviaSQL(sql, baseDatosUtilizando, True, True)
            ' EnviaSQL returns an empty string on success, otherwise the text shown to the user.
            If RespuestaEnviarSQL <> "" Then
                MsgBox("Se ha producido un error" & vbCrLf & RespuestaEnviarSQL, MsgBoxStyle.Critical)
            Else
                ' Anotarlo en el CE
                Dim CalculoEficiencia As String = Strings.Right(CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'", baseDatosUtilizando, 1)), 749)
                CalculoEficiencia &= TareaCompletada
                EnviaSQL("UPDATE Auxiliar SET Valor='" & CalculoEficiencia & "' WHERE Clave='CalculoEficiencia'", baseDatosUtilizando, True, True)
            End If
            ' Recargar el grid
            CargarDatos()
            ' Mostrar el último registro
            MuestraTarea(0)
            Return True
        Else
            MsgBox("Es necesario rellenar al menos el campo Técnico y el campo Tipo de Tarea", MsgBoxStyle.Exclamation)
            Return False
        End If
    End Function

    Public Sub Cancelar()
        Try
            ' Shows row 0 again; with an empty grid Rows(0) throws and the panel is cleared
            ' instead, and either way the form returns to browse mode.
            dgvTareas.CurrentCell = dgvTareas.Rows(0).Cells("NombreTecnico")  ' the id columns are hidden
            MuestraTarea(0)
        Catch
            VaciarCampos()
        End Try
        Bloquear(True)
    End Sub

    Private Sub frmTareas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' MuestraTarea(0) below overwrites IdTareaSeleccionada, so the id passed to the
        ' constructor is kept here for MostrarTareaDesdeOtroFormulario.
        Dim IdTareaCargada As Integer = IdTareaSeleccionada
        ' One tick per second, which tmrDuracion_Tick counts as one second of duration.
        tmrDuracion.Interval = 1000
        tmrDuracion.Stop()
        Bloquear(True)
        Con = New OleDbConnection
        Con.ConnectionString = baseDatosUtilizando
        ' This connection stays open while the form is open (it is closed with it). CargarTecnicos,
        ' CargarTiposDeTareas and CargarDatos all use it, so they must run after this line.
        Con.Open()
        ' The DataSet must exist before CargarDatos, which clears and fills its Tareas table.
        winCRMDataset = New DataSet("winCRMDataset")
        CargarTecnicos()
        CargarTiposDeTareas()
        CargarDatos()
        CargarDepartamentos()
        cboTecnico.Text = My.Settings.Tecnico
        If dgvTareas.RowCount > 0 Then  ' Si la tabla tareas no tiene ningún registro salta un error. Se evita con esto
            MuestraTarea(0)
        End If
        Pausado = False
        dgvTareas.RowsDefaultCellStyle.BackColor = Color.LightYellow
        If VengoDeCalendario Then
            ' Si estamos accediendo desde la pantalla de calendario, mostramos la tarea a la que se ha clicado
            NombreClienteSeleccionado = LeeUnCampo("SELECT NombreCliente FROM Clientes WHERE IdCliente=" & IdClienteSeleccionado, baseDatosUtilizando, 1)
            MostrarTareaDesdeOtroFormulario(IdTareaCargada)
        End If
        ' Título del formulario
        Dim FPPC = CadenaSiNull(LeeUnCampo("SELECT ProximaFecha FROM Clientes WHERE IdCliente=" & IdClienteSeleccionado, baseDatosUtilizando, 1))
        If FPPC <> "" Then FPPC = " (FPPC: " & FPPC & ")"
        Me.Text = "Tareas - " & NombreClienteSeleccionado & FPPC
        ' Overrides the Bloquear(True) call above for this combo only, following
        ' TecnicoAdministrador until the next Bloquear call sets it again.
        cboTecnico.Enabled = TecnicoAdministrador
    End Sub

    ''' <summary>
    ''' Click, double click and row entry all lead to MuestraTarea, so moving through the grid with
    ''' the keyboard also updates the panel.
    ''' </summary>
    Private Sub dgvTareas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTareas.CellDoubleClick
        MuestraTarea(e.RowIndex)
    End Sub

    Private Sub dgvTareas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTareas.CellClick
        MuestraTarea(e.RowIndex)
    End Sub

    Private Sub cmdNueva_Click(sender As Object, e As EventArgs) Handles cmdNueva.Click
        ' 0 makes Guardar build an INSERT instead of an UPDATE.
        IdTareaSeleccionada = 0
        VaciarCampos()
        CargarComboAsuntos(IdClienteSeleccionado)
        CargarDepartamentos()
        cboTecnico.Text = My.Settings.Tecnico
        cboTiposDeTarea.Text = My.Settings.TareaPorDefecto
        ' New tasks default to completed, with technician and task type taken from My.Settings.
        chkCompletada.Checked = True
        Bloquear(False)
        cboTiposDeTarea.Focus()
        ' Arranco el cronómetro
        minutos = 3
        ' The duration box was just emptied, so the first tick shows "3:01".
        tmrDuracion.Start()
    End Sub

    ''' <summary>
    ''' Keeps IdTareaSeleccionada, so Guardar updates the shown task; the count continues from the
    ''' current duration text, "20" becoming "20:01" on the first tick.
    ''' </summary>
    Private Sub cmdEditar_Click(sender As Object, e As EventArgs) Handles cmdEditar.Click
        Bloquear(False)
        CargarComboAsuntos(IdClienteSeleccionado)
        ' Arranco el cronómetro
        tmrDuracion.Start()
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' Deletion runs only in online mode; in offline mode the user is told to connect.
        If My.Settings.EstadoConexion = TipoConexion.Online Then
            If IdTareaSeleccionada > 0 Then
                Dim rsp As MsgBoxResult = MsgBox("Seguro que quiere eliminar la tarea seleccionada", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                If rsp = MsgBoxResult.Yes Then
                    Dim RespuestaEnviarSQL As String = ""
                    Dim sql As String = "DELETE FROM Tareas WHERE IdTarea=" & IdTareaSeleccionada
                    ' Enviar la SQL
                    RespuestaEnviarSQL = EnviaSQL(sql, baseDatosUtilizando, True, True)
                    If RespuestaEnviarSQL <> "" Then
                        MsgBox("Se ha producido un error.", MsgBoxStyle.Critical)
                    End If
                    ' Recargar el grid
                    CargarDatos()
                    ' Mostrar el último registro
                    MuestraTarea(0)
                    ' On an empty grid MuestraTarea(0) fails inside its own Catch, so the panel is
                    ' cleared here instead.
                    If dgvTareas.RowCount = 0 Then
                        ' Vaciar campos
                        VaciarCampos()
                    End If

                Else
                    MsgBox("No se eliminará ninguna tarea", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("No hay ninguna tarea seleccionada", MsgBoxStyle.Exclamation)
            End If
        Else
            If My.Settings.EstadoConexion = TipoConexion.Offline Then
                MsgBox("Para poder eliminar una tarea debe estar en modo Conectado", MsgBoxStyle.Critical, NOMBRE_APLICACION)
            End If
        End If
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' Relocks the form and stops the count only when Guardar accepted the required fields.
        If Guardar() Then
            Bloquear(True)
            tmrDuracion.Stop()
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Cancelar()
        tmrDuracion.Stop()
    End Sub

    Private Sub cmdPlanificar_Click(sender As Object, e As EventArgs) Handles cmdPlanificar.Click
        ' Abre el formulario de planificación
        Dim frmPlanTar As New frmPlanificacionTarea
        frmPlanTar.IdClienteSeleccionado = IdClienteSeleccionado
        frmPlanTar.NombreClienteSeleccionado = NombreClienteSeleccionado
        ' Modal, so the grid is reloaded only after the planning dialog closes, showing any change
        ' made there.
        frmPlanTar.ShowDialog()
        CargarDatos()
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub frmTareas_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load goes with the form, however it is closed.
        con.Close()
    End Sub

    Private Sub tmrDuracion_Tick(sender As Object, e As EventArgs) Handles tmrDuracion.Tick
        ' Re-reads the box on each tick, so a value typed in or set by txtDuracion_Click keeps
        ' counting from there.
        Dim Dur As String = txtDuracion.Text
        Dim segundos As Integer = 0
        ' "7" gives 7 minutes and 0 seconds; "12:59" gives 12 minutes and 59 seconds; Val stops at
        ' the colon.
        If Val(Dur) > 0 And InStr(Dur, ":") = 0 Then
            minutos = Val(Dur)
        ElseIf InStr(Dur, ":") > 0 Then
            minutos = Val(Dur)
            segundos = Val(Mid(Dur, InStr(Dur, ":") + 1))
        End If
        segundos = segundos + 1
        ' "12:59" ticks to 60 seconds, which rolls over to "13:00".
        If segundos = 60 Then
            segundos = 0
            minutos += 1
        End If
        txtDuracion.Text = minutos.ToString & ":" & Strings.Right("0" & segundos.ToString, 2)
    End Sub

    Private Sub txtDuracion_Click(sender As Object, e As EventArgs) Handles txtDuracion.Click
        ' Permite cambiar los minutos dedicados hasta ahora a la tarea
        Dim min As Integer = 3
        Dim segundos As Integer = 0
        Dim NuevoValor As Integer = Val(InputBox("Si quiere cambiar el número de minutos dedicados hasta ahora a la " & _
                                            "consulta, escriba el nuevo valor a continuación:", NOMBRE_APLICACION))
        ' Only a positive number replaces the count: "15" shows "15:00", while blank, zero or
        ' non-numeric input leaves the box unchanged.
        If NuevoValor > 0 Then
            min = NuevoValor
            txtDuracion.Text = min.ToString & ":" & Strings.Right("0" & segundos.ToString, 2)
        End If
    End Sub

    Private Sub cmdPausePlay_Click(sender As Object, e As EventArgs) Handles cmdPausePlay.Click
        Pausar()
    End Sub

    ''' <summary>
    ''' Toggles the count: the first call stops the timer and shows the play icon, the next restarts
    ''' it and shows the pause icon.
    ''' </summary>
    Public Sub Pausar()
        If Pausado Then
            cmdPausePlay.Image = My.Resources.pause_icon
            tmrDuracion.Start()
        Else
            cmdPausePlay.Image = My.Resources.play_icon__1_
            tmrDuracion.Stop()
        End If
        Pausado = Not Pausado
    End Sub

    Private Sub dgvTareas_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTareas.RowEnter
        MuestraTarea(e.RowIndex)
    End Sub

    Private Sub cmdBotonInvisible_Click(sender As Object, e As EventArgs) Handles cmdBotonInvisible.Click
        ' El click del botón invisible se produce al pulsar escape
        If txtObservaciones.ReadOnly = False Then
            cmdCancelar_Click(sender, e)
        Else
            Me.Close()
        End If
    End Sub

End Class
