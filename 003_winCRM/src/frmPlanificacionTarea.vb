' Records a planned task for one client. On load the form opens its own OleDb connection, fills
' the technician, task-type and department lists, and then presets duration, start time, date and
' the completed flag. Those presets come either from the calendar constructor's values or from
' fixed defaults. Guardar builds an INSERT into Tareas whose column list depends on the connection
' mode and the database file, runs it on that connection, then appends the completed flag to a
' rolling string in Auxiliar. The save button closes the form only when Guardar returns True.
Imports System.Data.OleDb
Public Class frmPlanificacionTarea
    ''' <summary>
    ''' The caller sets this ID and name before showing the form: the ID goes unquoted into the
    ''' INSERT, and the name goes into the window title.
    ''' </summary>
    Friend IdClienteSeleccionado As Integer
    Friend NombreClienteSeleccionado As String
    ''' <summary>
    ''' When True, Load takes duration, start time and date from the fields set by the calendar
    ''' constructor instead of the defaults.
    ''' </summary>
    Friend VengoDeCalendario As Boolean = False
    Private con As OleDbConnection
    Private mFecha As Date
    Private mHoraInicio As String
    Private mCompletada As String
    Private mDuracion As String

    Public Sub New()
        ' El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' horIn arrives as a Date but is kept in a String field, and Load converts it back when it
    ''' assigns it to the start-time picker.
    ''' </summary>
    Public Sub New(ByVal vengCal As Boolean, ByVal fech As Date, ByVal dur As String, ByVal horIn As Date)
        ' El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
        VengoDeCalendario = vengCal
        mFecha = fech
        mDuracion = dur
        mHoraInicio = horIn
    End Sub

    ''' <summary>
    ''' Each item is a Tecnico object rather than plain text, so Guardar can read IdTecnico from the
    ''' selected item.
    ''' </summary>
    Public Sub CargarTecnicos()
        Dim cm As New OleDbCommand
        cm.Connection = con
        cm.CommandText = "SELECT IdTecnico, NombreTecnico FROM Tecnicos ORDER BY NombreTecnico ASC"
        Dim rd As OleDbDataReader = cm.ExecuteReader

        Do While rd.Read
            Dim unTecnico As New winCRM.Tecnico
            unTecnico.IdTecnico = rd("IdTecnico")
            unTecnico.Nombre = rd("NombreTecnico")
            cboTecnico.Items.Add(unTecnico)
        Loop
        rd.Close()
        cm.Dispose()
    End Sub
    ''' <summary>
    ''' Task types are added as plain strings, and Guardar stores the chosen text itself rather than
    ''' an ID.
    ''' </summary>
    Public Sub CargarTiposDeTareas()
        Dim cm As New OleDbCommand
        cm.Connection = con
        cm.CommandText = "SELECT NombreTipoTarea FROM TiposTarea ORDER BY NombreTipoTarea ASC"
        Dim rd As OleDbDataReader = cm.ExecuteReader

        Do While rd.Read
            cboTiposDeTarea.Items.Add(rd("NombreTipoTarea"))
        Loop
        rd.Close()
        cm.Dispose()
    End Sub
    Public Function Guardar() As Boolean
        'prepara el formato hh:mm (pudiendo ser h:mm) para guardar en la base de datos
        Dim horaInicioStr As String
        ' Zero-pads each part by taking the last two characters, so 8:05 becomes "08:05" and 14:30
        ' stays "14:30".
        horaInicioStr = Strings.Right("0" & dtpHoraInicio.Value.Hour, 2) & ":" & Strings.Right("0" & dtpHoraInicio.Value.Minute, 2)

        If IsDate(dtpHoraInicio.Value) = False Then
            MsgBox("La hora de inicio de la cita no está correctamente escrita. Se asignará automáticamente las 08:00.")
        End If

        Dim idDepartamento As Integer
        ' The department ID is looked up by the name shown in the combo, with quotes doubled so a
        ' name containing an apostrophe still matches.
        idDepartamento = LeeUnCampo("SELECT IdDepartamento FROM Departamentos WHERE NombreDepartamento='" & Me.cboDepartamento.Text.Replace("'", "''") & "'", baseDatosUtilizando, 1)

        Dim duracionTareaEnSegundos As Integer
        ' The spinner holds minutes. For example "45" gives 2700 seconds, and text that Val cannot
        ' read gives 0, which triggers the 30-minute default below.
        duracionTareaEnSegundos = Val(spinDuracion.Text) * 60 'en segundos

        If duracionTareaEnSegundos = 0 Then
            MsgBox("La duración de la cita no es correcta. Se asignarán por defecto 30 minutos.")
            duracionTareaEnSegundos = 30 * 60
        End If

        Dim duracionEnFormatoHora As String
        ' Produces minutes and seconds as text, so 2700 seconds gives 45 & ":" & "00", that is
        ' "45:00".
        duracionEnFormatoHora = duracionTareaEnSegundos / 60 & ":" & Strings.Right("0" & duracionTareaEnSegundos Mod 60, 2)

        ' Without a technician and a task type nothing is written, and returning False keeps the
        ' form open.
        If cboTecnico.Text <> "" And cboTiposDeTarea.Text <> "" Then
            Dim sSQL As String

            'insertar el registro de la tarea
            If My.Settings.EstadoConexion = TipoConexion.Offline Then
                ' Against this local database file the ID is supplied explicitly as the current
                ' maximum plus one, for example 41 becomes 42, while the other INSERT forms leave
                ' IdTarea to the database.
                If InStr(baseDatosUtilizando, "WinCRM_D.sdf") > 0 Then
                    Dim idTareaValue As Integer = LeeUnCampo("SELECT MAX(IdTarea) FROM Tareas", baseDatosUtilizando, 1) + 1
                    sSQL = "INSERT INTO Tareas (IdTarea, IdCliente, IdTecnico, TipoTarea, IdDepartamento, Fecha, HoraInicio, Duracion, DuracionTexto, Observaciones, PendienteTraspaso, Completada) VALUES ('" & idTareaValue & "',"
                Else
                    sSQL = "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, IdDepartamento, Fecha, HoraInicio, Duracion, DuracionTexto, Observaciones, PendienteTraspaso, Completada) VALUES ("
                End If
            Else
                ' The online column list has no PendienteTraspaso, so the value for that column is
                ' appended further down only in offline mode, keeping values and columns aligned.
                sSQL = "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, IdDepartamento, Fecha, HoraInicio, Duracion, DuracionTexto, Observaciones, Completada) VALUES ("
            End If


            ' Values are appended in the same order as the column list chosen above.
            sSQL &= IdClienteSeleccionado & ", "
            sSQL &= "'" & cboTecnico.SelectedItem.IdTecnico & "', "
            sSQL &= "'" & cboTiposDeTarea.Text.Replace("'", "''") & "', "
            sSQL &= "'" & idDepartamento & "', "
            sSQL &= "'" & FechaFormatoSQLDe(dtpFecha.Value) & "', "
            sSQL &= "'" & horaInicioStr & "', "
            sSQL &= duracionTareaEnSegundos & ", "
            sSQL &= "'" & duracionEnFormatoHora & "', "
            sSQL &= "'" & txtObservaciones.Text.Replace("'", "''") & "', "


            ' Offline rows are flagged 1 in PendienteTraspaso.
            If My.Settings.EstadoConexion = TipoConexion.Offline Then
                'Pendiente de traspasar
                sSQL &= "'" & 1 & "', "
            End If


            'Comprueba si se ha marcado como completada
            Dim intComp As Integer
            ' Both branches close the VALUES parenthesis, and intComp keeps the flag for the
            ' efficiency string.
            If chkCompletada.Checked = True Then
                sSQL &= "'" & 1 & "') "
                intComp = 1
            Else
                sSQL &= "'" & 0 & "') "
                intComp = 0
            End If

            Dim cm As New OleDbCommand
            cm.Connection = con
            cm.CommandText = sSQL
            cm.ExecuteNonQuery()
            cm.Dispose()

            ' Keeps the last 749 characters and appends one 0/1 digit, so the stored value never
            ' exceeds 750 characters, one per saved task, oldest dropped first.
            Dim cadenaCalculoEficiencia As String = Strings.Right(CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'", baseDatosUtilizando, 1)), 749)
            cadenaCalculoEficiencia = cadenaCalculoEficiencia & intComp
            'Almacena el nuevo valor contabilizando los 750 últimos caracteres
            EnviaSQL("UPDATE Auxiliar SET Valor='" & cadenaCalculoEficiencia & "' WHERE Clave='CalculoEficiencia'", baseDatosUtilizando, True, True)

            Return True
        Else
            MsgBox("Es necesario rellenar al menos el campo Técnico y el campo Tipo de Tarea")
            Return False
        End If
    End Function

    Private Sub frmPlanificacionTarea_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Planificar Tarea - " & NombreClienteSeleccionado

        con = New OleDbConnection
        con.ConnectionString = baseDatosUtilizando
        ' The technician and task-type loaders and Guardar use this connection, so it must be open
        ' before them; it is closed with the form.
        con.Open()

        CargarTecnicos()
        CargarTiposDeTareas()
        CargarDepartamentos()

        ' In both branches the technician defaults to the one saved in settings.
        If VengoDeCalendario = True Then
            spinDuracion.Value = mDuracion
            dtpHoraInicio.Value = mHoraInicio
            cboTecnico.Text = My.Settings.Tecnico
            dtpFecha.Value = mFecha
        Else
            spinDuracion.Text = "30"
            ' Only the hour and minute matter, because Guardar reads just those from this picker.
            dtpHoraInicio.Value = "01/01/2016 08:00"
            cboTecnico.Text = My.Settings.Tecnico
            dtpFecha.Value = Date.Today
        End If

        ' Date.Today is midnight, which is not later than Now, so a task for today starts as
        ' completed and only a future date leaves it unchecked.
        If dtpFecha.Value > Now Then
            chkCompletada.Checked = False
        Else
            chkCompletada.Checked = True
        End If

        cboTiposDeTarea.Text = My.Settings.PlanificacionTareaPorDefecto
        ' Users who are not administrators cannot change the technician and keep the one from
        ' settings.
        cboTecnico.Enabled = TecnicoAdministrador
        txtObservaciones.Focus()
    End Sub

    Sub CargarDepartamentos()
        Me.cboDepartamento.Items.Clear()

        Dim dst As Data.DataSet
        ' This list is read through SelectSQL, not the form's own connection.
        dst = SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos ORDER BY NombreDepartamento", baseDatosUtilizando)

        Dim idDepartamento As Integer = 0
        Dim nombreDepartamento As Integer = 0

        For Each row As Data.DataRow In dst.Tables(0).Rows
            Dim departamento As New winCRM.Departamento
            departamento.IdDepartamento = row("IdDepartamento")
            departamento.NombreDepartamento = Trim(row("NombreDepartamento"))
            cboDepartamento.Items.Add(departamento)
        Next

        'Se posiciona inicialmente en el departamento guardado por el técnico en la última operación
        Dim CadenaDep As String = LeeUnCampo("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & My.Settings.IdDepartamento, baseDatosUtilizando, 1)
        ' Guardar later looks up the department ID from this displayed text.
        Me.cboDepartamento.Text = CadenaDep
    End Sub
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If Guardar() = True Then
            Me.Close()
        End If
    End Sub 'Guarda la tarea 

    ''' <summary>
    ''' Cancel and Close both leave without saving, and the FormClosed handler still closes the
    ''' connection.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub frmPlanificacionTarea_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load goes with the form, however it is closed.
        con.Close()
    End Sub

End Class
