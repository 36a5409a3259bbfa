Imports System.Globalization
Imports System.Reflection
Imports Telerik.WinControls.UI
Imports winCRM

''' <summary>
''' The start behind the licence (frmLogin's Shown and cmdAceptar), the clients list, a client's
''' tasks with their planning, and the technicians' calendar, driven as frmMain opens them.
''' </summary>
<Collection("winCRM formularios")>
Public Class PantallasATests
    Implements IDisposable

    ' The program reads and writes dates in the d/m/y order of the Spanish systems it runs on
    Private ReadOnly culturaAnterior As CultureInfo = CultureInfo.CurrentCulture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the culture is set before each test here and
    ''' restored after it in Dispose.
    ''' </summary>
    Public Sub New()
        CultureInfo.CurrentCulture = New CultureInfo("es-ES")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CultureInfo.CurrentCulture = culturaAnterior
    End Sub

    ''' <summary>
    ''' Waits while still pumping messages, so timers and posted calls of the open forms keep
    ''' running, which a plain Sleep would block. The 20 ms slices keep the overshoot small.
    ''' </summary>
    Private Shared Sub Esperar(ByVal ms As Integer)
        Dim fin As Date = Now.AddMilliseconds(ms)
        Do While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Points the local and central settings at the test database in online mode (EstadoConexion
    ''' 1), as the technician of department 1. It shows a main window over a throwaway login form,
    ''' so screens can then be opened from its menus.
    ''' </summary>
    Private Shared Function Principal() As frmMain
        Ajustes("BDD") = baseDatosUtilizando
        Ajustes("BDDWinCRMGeneral") = baseDatosUtilizando
        Ajustes("EstadoConexion") = 1
        Ajustes("Tecnico") = "Ana"
        Ajustes("IdDepartamento") = 1
        TodoDeshabilitado = False
        Dim f As New frmMain(New frmLogin)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Flattens every task row, ordered by id, into fields joined by "|" and rows joined by ";",
    ''' with the date as yyyyMMdd. A planned task, for example, reads
    ''' "2|1|Visita|yyyyMMdd|08:00|2700|45:00|Llevar muestras".
    ''' </summary>
    Private Shared Function FilasTareas() As String
        Dim ds As DataSet = SelectSQL("SELECT IdTarea, IdCliente, TipoTarea, Fecha, HoraInicio, Duracion, DuracionTexto, Observaciones FROM Tareas ORDER BY IdTarea", baseDatosUtilizando)
        Return String.Join(";", ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r(0), r(1), r(2), CDate(r(3)).ToString("yyyyMMdd"), r(4), r(5), r(6), r(7))))
    End Function

    <Fact>
    Public Sub LoginSinControlDeAccesoEntraYConElPideUsuarioYContraseña()
        baseDatosUtilizando = NuevaBDCRM()
        ' The user name matches the one typed at login below, and no password is stored for this
        ' technician.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, NombreUsuario) VALUES ('Ana', 'ana@empresa.example', 'Ana')")
        Ajustes("Tecnico") = "Ana"
        TodoDeshabilitado = False
        ' Main windows left open by other tests are recorded, so only the ones created here are
        ' counted or closed.
        Dim antes As List(Of frmMain) = Application.OpenForms.OfType(Of frmMain).ToList()

        ' Access control off: once Inicial is behind it, Shown opens the main window
        Dim login As New frmLogin
        ' Invoked through reflection, so the login form itself is never displayed. The new main
        ' window is the one missing from the earlier list.
        Invocar(login, "frmLogin_Shown", login, EventArgs.Empty)
        Application.OpenForms.OfType(Of frmMain).Except(antes).Single().Close()

        ' On: the minimised login window is restored and waits for the user
        Ejecutar(baseDatosUtilizando, "UPDATE Auxiliar SET Valor='1' WHERE Clave='ControlAcceso'")
        login = New frmLogin
        Assert.Equal(FormWindowState.Minimized, login.WindowState)
        Invocar(login, "frmLogin_Shown", login, EventArgs.Empty)
        Assert.Equal(FormWindowState.Normal, login.WindowState)
        ' No main window is opened until a user is accepted.
        Assert.Equal(antes.Count, Application.OpenForms.OfType(Of frmMain).Count)

        ' A technician without a password enters with an empty one
        Control(Of TextBox)(login, "txtUsuario").Text = "Ana"
        Control(Of TextBox)(login, "txtContraseña").Text = ""
        ' No message at all, because an empty stored password accepts an empty typed one.
        Assert.Empty(ContestandoModales(Sub() Invocar(login, "cmdAceptar_Click", login, EventArgs.Empty)))
        Application.OpenForms.OfType(Of frmMain).Except(antes).Single().Close()
    End Sub

    <Fact>
    Public Sub ListadoClientesFiltraPorNombreOportunidadEstadoYClasificacionYAbreLaFicha()
        baseDatosUtilizando = NuevaBDCRM()
        ' One client has the searched word in its name and another only in its trade name, in
        ' capitals, and a third name has a quote. Clients 1 and 3 sit at stages 2 and 1 of the one
        ' activity, and clients 2 and 3 have one classification each.
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico) VALUES ('Ana', 'ana@empresa.example')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Localidad) VALUES ('Talleres Ruiz', 'Ruiz', 'Soria')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Localidad) VALUES ('Panadería O''Brien', 'Pan', 'Lugo')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Localidad) VALUES ('Vega', 'Construcciones RUIZ', 'León')",
                 "INSERT INTO Actividades (Actividad) VALUES ('Software')",
                 "INSERT INTO Estados (NombreEstado, Color, Orden, IdActividad) VALUES ('Sin estado', '-1', 0, 1)",
                 "INSERT INTO Estados (NombreEstado, Color, Orden, IdActividad) VALUES ('Presupuesto', '-256', 1, 1)",
                 "INSERT INTO ClientesActividades (IdCliente, IdActividad, IdEstado) VALUES (1, 1, 2)",
                 "INSERT INTO ClientesActividades (IdCliente, IdActividad, IdEstado) VALUES (3, 1, 1)",
                 "INSERT INTO Clasificaciones (NombreClasificacion) VALUES ('Moroso')",
                 "INSERT INTO Clasificaciones (NombreClasificacion) VALUES ('VIP')",
                 "INSERT INTO ClientesClasificaciones (IdCliente, Clasificacion) VALUES (2, 'Moroso')",
                 "INSERT INTO ClientesClasificaciones (IdCliente, Clasificacion) VALUES (3, 'VIP')")
        Dim main As frmMain = Principal()
        Dim listado As Form = AbrirOpcion(main, "mnuListadoClientes")
        Dim grid As DataGridView = Control(Of DataGridView)(listado, "dgvClientes")
        Dim nombres As Func(Of String) = Function() String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Nombre").Value))
        ' The list is ordered by name.
        Assert.Equal("Panadería O'Brien,Talleres Ruiz,Vega", nombres())

        ' By name or trade name, any case, a quote kept inside the literal
        Control(Of TextBox)(listado, "txtFiltroNombre").Text = "ruiz"
        Control(Of Button)(listado, "cmdRecargar").PerformClick()
        ' "ruiz" matches the name of client 1 and, ignoring case, the trade name of client 3.
        Assert.Equal("Talleres Ruiz,Vega", nombres())
        Control(Of TextBox)(listado, "txtFiltroNombre").Text = "o'b"
        Control(Of Button)(listado, "cmdRecargar").PerformClick()
        Assert.Equal("Panadería O'Brien", nombres())
        ' The cleared filter takes effect on the next reload, which the combo changes below
        ' trigger without Recargar.
        Control(Of TextBox)(listado, "txtFiltroNombre").Text = ""

        ' Opportunity, then its stage
        Control(Of ComboBox)(listado, "cboActidades").SelectedIndex = 1
        Assert.Equal("Talleres Ruiz,Vega", nombres())
        ' Stage index 2 is the second stage, held only by client 1.
        Control(Of ComboBox)(listado, "cboEstados").SelectedIndex = 2
        Assert.Equal("Talleres Ruiz", nombres())
        Control(Of ComboBox)(listado, "cboActidades").SelectedIndex = 0

        ' Classifications: any of the ticked ones
        Dim clasificaciones As RadCheckedDropDownList = Control(Of RadCheckedDropDownList)(listado, "cboClasificaciones")
        ' Items follow the classification rows. Item 1 (VIP) belongs to client 3 and item 0
        ' (Moroso) to client 2, and each tick filters again at once.
        CType(clasificaciones.Items(1), RadCheckedListDataItem).Checked = True
        Assert.Equal("Vega", nombres())
        CType(clasificaciones.Items(0), RadCheckedListDataItem).Checked = True
        Assert.Equal("Panadería O'Brien,Vega", nombres())

        ' Ir a... opens the chosen client's card beside the list
        grid.CurrentCell = grid.Rows(1).Cells("Nombre")
        Control(Of Button)(listado, "cmdIrA").PerformClick()
        Dim ficha As frmClientes = main.MdiChildren.OfType(Of frmClientes).Single()
        Assert.Equal("Vega", Control(Of TextBox)(ficha, "txtNombreCliente").Text)

        ' Cancelar takes every filter off, the classifications too
        Control(Of Button)(listado, "cmdCancelar").PerformClick()
        ' The reload after Cancelar lists all three clients again, so the ticked classifications
        ' no longer filter.
        Control(Of Button)(listado, "cmdRecargar").PerformClick()
        Assert.Equal("Panadería O'Brien,Talleres Ruiz,Vega", nombres())
        main.Close()
    End Sub

    <Fact>
    Public Sub FichaDelClienteGuardaDatosContactosClasificacionesYEstadoQueElListadoFiltra()
        baseDatosUtilizando = NuevaBDCRM()
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico) VALUES ('Ana', 'ana@empresa.example')",
                 "INSERT INTO Clientes (NombreCliente, Localidad) VALUES ('Talleres Ruiz', 'Soria')",
                 "INSERT INTO Clientes (NombreCliente, Localidad) VALUES ('Vega', 'León')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono) VALUES (2, 1, 'Pere', '600000001')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono) VALUES (2, 2, 'Joan', '600000002')",
                 "INSERT INTO Actividades (Actividad) VALUES ('Software')",
                 "INSERT INTO Estados (NombreEstado, Color, Orden, IdActividad) VALUES ('Presupuesto', '-256', 1, 1)",
                 "INSERT INTO Estados (NombreEstado, Color, Orden, IdActividad) VALUES ('Cerrado', '-1', 2, 1)",
                 "INSERT INTO Clasificaciones (NombreClasificacion) VALUES ('Moroso')",
                 "INSERT INTO Clasificaciones (NombreClasificacion) VALUES ('VIP')")
        Dim main As frmMain = Principal()
        Dim listado As Form = AbrirOpcion(main, "mnuListadoClientes")
        Dim grid As DataGridView = Control(Of DataGridView)(listado, "dgvClientes")
        Dim nombres As Func(Of String) = Function() String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Nombre").Value))
        ' Sorted by name, row 1 is client 2.
        grid.CurrentCell = grid.Rows(1).Cells("Nombre")
        Control(Of Button)(listado, "cmdIrA").PerformClick()
        Dim ficha As frmClientes = main.MdiChildren.OfType(Of frmClientes).Single()
        Dim guardar As Action = Sub() Control(Of Button)(ficha, "cmdGuardar").PerformClick()

        ' A client without a name is refused, and nothing is written
        Control(Of TextBox)(ficha, "txtNombreCliente").Text = " "
        Control(Of TextBox)(ficha, "txtDireccion").Text = "Calle Mayor 1"
        Assert.Single(ContestandoModales(guardar))
        ' The row still has its old name and an empty Direccion, so the address typed alongside
        ' the blank name was not written.
        Assert.Equal("Vega|", Filas("SELECT NombreCliente, Direccion FROM Clientes WHERE IdCliente=2").Single())

        ' Fields, a changed, a deleted and a new contact (a blank line is none; the deleted line is not
        ' taken again), two classifications and a stage
        Control(Of TextBox)(ficha, "txtNombreCliente").Text = "Vega"
        Dim rejilla As DataGridView = Control(Of DataGridView)(ficha, "dgvContactos")
        Dim contactos As DataTable = CType(rejilla.DataSource, DataTable)
        contactos.Rows(0)("Telefono") = "600000009"
        contactos.Rows(1).Delete()
        ' A new contact: the card's button puts the cursor in its Persona, and it is typed in the grid
        Dim nuevoContacto As Button = Control(Of Button)(ficha, "cmdNuevoContacto")
        nuevoContacto.PerformClick()
        rejilla.CurrentCell.Value = "Marta"
        rejilla.CurrentRow.Cells("Cargo").Value = "Gerente"
        rejilla.CurrentRow.Cells("Telefono").Value = "600222333"
        rejilla.CurrentRow.Cells("Email").Value = "marta@cliente.example"
        ' Clicking again keeps the filled contact and starts another row, which is left empty.
        nuevoContacto.PerformClick()
        Dim clasificaciones As CheckedListBox = Control(Of CheckedListBox)(ficha, "lstClasificaciones")
        clasificaciones.SetItemChecked(0, True)
        clasificaciones.SetItemChecked(1, True)
        ' The card has one stage combo for the single activity. Index 1 is saved as IdEstado 1, as
        ' the row check below shows.
        Control(Of Panel)(ficha, "pnlEstados").Controls.OfType(Of ComboBox).Single().SelectedIndex = 1
        Assert.Empty(ContestandoModales(guardar))
        Assert.Equal("Vega|Calle Mayor 1", Filas("SELECT NombreCliente, Direccion FROM Clientes WHERE IdCliente=2").Single())
        Assert.Equal({"1|Pere|600000009", "3|Marta|600222333"}, Filas("SELECT Linea, Persona, Telefono FROM ContactosClientes WHERE IdCliente=2 ORDER BY Linea"))
        Assert.Equal({"Moroso", "VIP"}, Filas("SELECT Clasificacion FROM ClientesClasificaciones WHERE IdCliente=2 ORDER BY Clasificacion"))
        Assert.Equal("1|1", Filas("SELECT IdActividad, IdEstado FROM ClientesActividades WHERE IdCliente=2").Single())

        ' The list then finds the client by that classification, and by that stage
        Dim filtro As RadCheckedListDataItem = CType(Control(Of RadCheckedDropDownList)(listado, "cboClasificaciones").Items(1), RadCheckedListDataItem)
        ' Ticking the VIP item alone now finds client 2, which was just given it.
        filtro.Checked = True
        Assert.Equal("Vega", nombres())
        filtro.Checked = False
        Control(Of ComboBox)(listado, "cboActidades").SelectedIndex = 1
        ' Stage index 1 is IdEstado 1, the stage saved on the card.
        Control(Of ComboBox)(listado, "cboEstados").SelectedIndex = 1
        Assert.Equal("Vega", nombres())
        main.Close()
    End Sub

    <Fact>
    Public Sub TareasDeUnClienteNuevaConCronometroEditarEliminarYPlanificar()
        baseDatosUtilizando = NuevaBDCRM()
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico) VALUES ('Ana', 'ana@empresa.example')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Consulta')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Visita')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial) VALUES ('Talleres Ruiz', 'Ruiz')")
        Dim main As frmMain = Principal()
        ' The assertions below expect the first type on the new task and the second on the planned
        ' one.
        Ajustes("TareaPorDefecto") = "Consulta"
        Ajustes("PlanificacionTareaPorDefecto") = "Visita"
        ' As the card and the calendar open it
        Dim tareas As New frmTareas(False, 1, 0)
        tareas.Show()

        ' New: the timer counts from 3:00 while it is not paused
        Control(Of Button)(tareas, "cmdNueva").PerformClick()
        Dim duracion As TextBox = Control(Of TextBox)(tareas, "txtDuracion")
        ' After about 2.3 s the display has moved from 3:00 to somewhere between 3:01 and 3:03.
        Esperar(2300)
        Assert.Matches("^3:0[1-3]$", duracion.Text)
        Control(Of Button)(tareas, "cmdPausePlay").PerformClick()
        Dim parado As String = duracion.Text
        Esperar(1300)
        Assert.Equal(parado, duracion.Text)
        Control(Of Button)(tareas, "cmdPausePlay").PerformClick()
        Esperar(1300)
        Assert.NotEqual(parado, duracion.Text)
        ' Paused again before saving, so the duration read below is the one that was saved.
        Control(Of Button)(tareas, "cmdPausePlay").PerformClick()
        Control(Of TextBox)(tareas, "txtObservaciones").Text = "Llamar a O'Brien"
        Control(Of Button)(tareas, "cmdGuardar").PerformClick()
        ' 180 seconds for the three minutes plus the seconds after "3:". For example, "3:05" gives
        ' 185, which is stored in Duracion with the text in DuracionTexto.
        Dim segundos As Integer = 180 + CInt(duracion.Text.Substring(2))
        Assert.StartsWith("1|1|Consulta|" & Today.ToString("yyyyMMdd") & "|", FilasTareas())
        Assert.EndsWith("|" & segundos & "|" & duracion.Text & "|Llamar a O'Brien", FilasTareas())

        ' Edit it: 45 whole minutes typed are 2700 seconds
        Control(Of Button)(tareas, "cmdEditar").PerformClick()
        ' A bare number is taken as whole minutes: 45 × 60 = 2700 seconds, and the text stays
        ' "45".
        duracion.Text = "45"
        Control(Of TextBox)(tareas, "txtObservaciones").Text = "Llamado"
        Control(Of Button)(tareas, "cmdGuardar").PerformClick()
        Assert.EndsWith("|2700|45|Llamado", FilasTareas())

        ' Plan one for the day after tomorrow: 45 minutes from 08:00
        Dim plan As Form = Nothing
        ' Planificar opens its form modally. The handler fills it in, saves it, and keeps it so
        ' its connection can be checked afterwards.
        ContestandoModales(Sub() Control(Of Button)(tareas, "cmdPlanificar").PerformClick(),
                           Sub(f)
                               plan = f
                               Control(Of DateTimePicker)(f, "dtpFecha").Value = Today.AddDays(2)
                               Control(Of NumericUpDown)(f, "spinDuracion").Value = 45
                               Control(Of TextBox)(f, "txtObservaciones").Text = "Llevar muestras"
                               Control(Of Button)(f, "cmdGuardar").PerformClick()
                           End Sub)
        ' The start defaults to 08:00, and 45 minutes are saved as 2700 seconds with the text
        ' "45:00" and the default planning type.
        Assert.EndsWith(";2|1|Visita|" & Today.AddDays(2).ToString("yyyyMMdd") & "|08:00|2700|45:00|Llevar muestras", FilasTareas())
        Assert.Equal(2, Control(Of DataGridView)(tareas, "dgvTareas").Rows.Count)
        Assert.Equal(ConnectionState.Closed, EstadoConexion(plan))

        ' Delete only when connected (the newest, shown first)
        Ajustes("EstadoConexion") = 0
        ' Offline (0), deleting is refused with one message and task 2 stays.
        Assert.Single(ContestandoModales(Sub() Control(Of Button)(tareas, "cmdEliminar").PerformClick(), Pulsando("Yes")))
        Assert.Contains(";2|", FilasTareas())
        Ajustes("EstadoConexion") = 1
        ' Online (1), the newest task, id 2, is deleted and task 1 is left.
        ContestandoModales(Sub() Control(Of Button)(tareas, "cmdEliminar").PerformClick(), Pulsando("Yes"))
        Assert.DoesNotContain(";2|", FilasTareas())
        Assert.StartsWith("1|", FilasTareas())
        tareas.Close()
        Assert.Equal(ConnectionState.Closed, EstadoConexion(tareas))
        main.Close()
    End Sub

    <Fact>
    Public Sub CalendarioDelTecnicoPorVistasMoverBorrarAbrirYNuevaDesdeCeldas()
        baseDatosUtilizando = NuevaBDCRM()
        Dim main As frmMain = Principal()
        Ajustes("PlanificacionTareaPorDefecto") = "Visita"
        ' DayOfWeek is 0 for Sunday, so (day + 6) mod 7 counts the days since Monday. Wednesday
        ' (3) goes back 2 days and Sunday (0) goes back 6.
        Dim lunes As Date = Today.AddDays(-((Today.DayOfWeek + 6) Mod 7))
        ' Another day of the same week that is not today: Monday, or Tuesday when today is Monday.
        Dim otroDia As Date = If(Today = lunes, lunes.AddDays(1), lunes)
        Dim f As Func(Of Date, String) = Function(d) d.ToString("yyyyMMdd")
        ' Technician 1 has a completed task today and an open one on the other day, and technician
        ' 2 has one today. Client 2's ProximaFecha is long past.
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador) VALUES ('Ana', 'ana@empresa.example', 'True')",
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico) VALUES ('Luis', 'luis@empresa.example')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Visita')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial) VALUES ('Talleres Ruiz', 'Ruiz')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, ProximaFecha) VALUES ('Vega', 'Vega', '2000-01-01')",
                 "INSERT INTO Tareas (IdCliente, IdTecnico, IdDepartamento, TipoTarea, Observaciones, Fecha, HoraInicio, Duracion, DuracionTexto, Completada) VALUES (1, 1, 1, 'Visita', 'Hoy', '" & f(Today) & "', '09:00', 3600, '60:00', 1)",
                 "INSERT INTO Tareas (IdCliente, IdTecnico, IdDepartamento, TipoTarea, Observaciones, Fecha, HoraInicio, Duracion, DuracionTexto, Completada) VALUES (2, 1, 1, 'Visita', 'Otro día', '" & f(otroDia) & "', '11:30', 1800, '30:00', 0)",
                 "INSERT INTO Tareas (IdCliente, IdTecnico, IdDepartamento, TipoTarea, Observaciones, Fecha, HoraInicio, Duracion, DuracionTexto, Completada) VALUES (1, 2, 1, 'Visita', 'De Luis', '" & f(Today) & "', '10:00', 1800, '30:00', 0)")
        Dim calendario As Form = AbrirOpcion(main, "mnuCalendario")
        Dim cal As RadScheduler = Control(Of RadScheduler)(calendario, "calCalendario")
        ' Each appointment becomes "client@HH:mm", in start order, with "+" for BackgroundId 1
        ' (the completed task) and "!" for StatusId 5 (the client whose next date has passed).
        Dim citas As Func(Of String) = Function() String.Join(",", cal.Appointments.OrderBy(Function(a) a.Start).Select(Function(a) a.Summary & "@" & a.Start.ToString("HH:mm") & If(a.BackgroundId = 1, "+", "") & If(a.StatusId = 5, "!", "")))

        ' Week view of Ana: completed in green, the overdue client marked
        Assert.Equal("Calendario de Ana", calendario.Text)
        ' Only technician 1's two tasks are loaded, not technician 2's.
        Assert.Equal(2, cal.Appointments.Count)
        Assert.Contains("Talleres Ruiz@09:00+", citas())
        Assert.Contains("Vega@11:30!", citas())
        cal.ActiveViewType = SchedulerViewType.Day
        Control(Of Button)(calendario, "cmdRecargar").PerformClick()
        ' After the reload, the day view holds only today's completed task.
        Assert.Equal("Talleres Ruiz@09:00+", citas())
        For Each vista In {SchedulerViewType.Month, SchedulerViewType.Timeline, SchedulerViewType.Week}
            cal.ActiveViewType = vista
            Control(Of Button)(calendario, "cmdRecargar").PerformClick()
            ' The timeline runs from today on: the other day is in it only when it comes later
            Assert.Equal(If(vista = SchedulerViewType.Timeline AndAlso otroDia < Today, 1, 2), cal.Appointments.Count)
        Next
        ' Index 1 is the second technician, whose one open task has no marks.
        Control(Of ComboBox)(calendario, "cboTecnico").SelectedIndex = 1
        Assert.Equal("Talleres Ruiz@10:00", citas())
        Control(Of ComboBox)(calendario, "cboTecnico").SelectedIndex = 0

        ' Moved to 14:00 and stretched to 90 minutes: the task changes
        Dim cita As Appointment = cal.Appointments.Single(Function(a) a.Summary = "Vega")
        ' Moved to 14:00 with 90 minutes, the row should become 14:00, 5400 seconds and "90:00".
        cita.Start = otroDia.AddHours(14)
        cita.Duration = TimeSpan.FromMinutes(90)
        ' These event args have no public constructor, so they are built through reflection around
        ' the changed appointment and passed straight to the handler.
        Dim cambio As Object = Activator.CreateInstance(GetType(AppointmentChangedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {cita}, Nothing)
        Invocar(calendario, "calCalendario_AppointmentChanged", cal, cambio)
        Assert.Contains("2|2|Visita|" & f(otroDia) & "|14:00|5400|90:00|", FilasTareas())

        ' Double-click opens the task in frmTareas
        GetType(RadScheduler).GetField("SelectedAppointment", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(cal, cita)
        Assert.StartsWith("Tareas - Vega", ContestandoModales(Sub() Invocar(calendario, "calCalendario_AppointmentElementDoubleClick", cal, EventArgs.Empty)).Single())

        ' Deleted after confirming
        Dim borrar As Object = Activator.CreateInstance(GetType(SchedulerAppointmentCancelEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {cita}, Nothing)
        ' Answering Yes to the confirmation removes task 2 and its appointment, leaving one.
        ContestandoModales(Sub() Invocar(calendario, "calCalendario_AppointmentDeleting", cal, borrar), Pulsando("Yes"))
        Assert.DoesNotContain("2|2|", FilasTareas())
        Assert.Single(cal.Appointments)

        ' Three half-hour cells from 16:00 of the other day: a client is chosen and the task planned
        GetType(RadScheduler).GetField("SelectedAppointment", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(cal, Nothing)
        ' Three half-hour cells starting at 16:00 end at 17:30, which is 90 minutes or 5400
        ' seconds.
        GetType(RadScheduler).GetField("SelectedCells", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(cal, New List(Of Date) From {otroDia.AddHours(16), otroDia.AddHours(16.5), otroDia.AddHours(17)})
        Dim vistos As List(Of String) = ContestandoModales(
            Sub() Invocar(calendario, "calCalendario_CellElementMouseUp", cal, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
            Sub(d)
                ' The client chooser comes first, and index 1 picks client 2. The planning form
                ' that follows is saved as it is filled in.
                If TypeOf d Is frmElegirCliente Then
                    Control(Of ListBox)(d, "lstClientes").SelectedIndex = 1
                    Control(Of Button)(d, "cmdAceptar").PerformClick()
                Else
                    Control(Of Button)(d, "cmdGuardar").PerformClick()
                End If
            End Sub)
        Assert.Equal("Planificar Tarea - Vega", vistos.Last)
        ' The new task is id 4, because ids 1 to 3 were already used even though task 2 was
        ' deleted, and it is saved at 16:00 for 5400 seconds.
        Assert.EndsWith(";4|2|Visita|" & f(otroDia) & "|16:00|5400|90:00|", FilasTareas())
        Assert.Contains("Vega@16:00", citas())
        main.Close()
    End Sub
End Class
