Imports winCRM

''' <summary>
''' The forms the start of winCRM and its screens open: the main window behind the licence, the
''' client's card and summary, an ERP payment forecast, the advanced-processes password, the central
''' database settings and the first-run registration.
''' </summary>
<Collection("winCRM formularios")>
Public Class FormsTests

    <Fact>
    Public Sub MainAbreDetrasDeLaLicenciaYSuMenuAbreCadaPantalla()
        ' Each test builds a fresh database and points both the local and the central setting at
        ' it, so either connection mode reads the same data.
        baseDatosUtilizando = NuevaBDCRM()
        Ajustes("BDD") = baseDatosUtilizando
        Ajustes("BDDWinCRMGeneral") = baseDatosUtilizando
        ' One technician is not an administrator and one is. Because an administrator exists,
        ' EsTecnicoAdministrador falls through to the current technician's own flag, so the first
        ' technician gets no " *".
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador) VALUES ('Ana', 'ana@empresa.example', 'False')",
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador) VALUES ('Luis', 'luis@empresa.example', 'True')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Consulta')")
        Ajustes("Tecnico") = "Ana"
        ' TextoTemp is the prefix frmMain puts before " - " and the technician's name.
        TextoTemp = "winCRM - Versión monopuesto: 1.0"
        TodoDeshabilitado = False

        Dim login As New frmLogin
        Dim principal As New frmMain(login)
        ' Show runs frmMain_Load, which hides the login form and sets the title and
        ' TecnicoAdministrador before the asserts read them.
        principal.Show()
        Assert.Equal("winCRM - Versión monopuesto: 1.0 - Ana", principal.Text)
        Assert.False(TecnicoAdministrador)

        Dim pantallas As New Dictionary(Of String, Type) From {
            {"mnuListadoClientes", GetType(frmListadoClientes)}, {"mnuCalendario", GetType(frmCalendario)},
            {"mnuGestionCobros", GetType(frmListadoGestionCobros)}, {"mnuProductos", GetType(frmProductos)},
            {"mnuTecnicos", GetType(frmTecnicos)}, {"mnuEstados", GetType(frmEstados)},
            {"mnuClasificaciones", GetType(frmClasificaciones)}, {"mnuObtenerDatosDeEurowin", GetType(frmObtenerDatosDeEurowin)},
            {"mnuEnviarDatosAEurowin", GetType(frmEnviarDatosAEurowin)}, {"mnuConfiguracion", GetType(frmConfiguracion)},
            {"mnuCopiasSeguridad", GetType(frmCopiasSeguridad)}, {"mnuProcesos", GetType(frmProcesos)}}
        For Each p In pantallas
            ' ContestandoModales runs the click while answering any modal window it raises. The
            ' last MDI child is then the screen that option just opened.
            ContestandoModales(Sub() Opcion(principal, p.Key).PerformClick())
            Dim pantalla As Form = principal.MdiChildren.Last
            Assert.IsType(p.Value, pantalla)
            Assert.True(pantalla.Visible)
        Next

        ' Configuration rewrites the title for the technician chosen there
        Dim configuracion As Form = principal.MdiChildren.OfType(Of frmConfiguracion).Single
        Control(Of ComboBox)(configuracion, "cboTecnico").Text = "Luis"
        ' Saving with the administrator technician selected gives the main title the " *" suffix,
        ' as the next assert shows.
        ContestandoModales(Sub() Control(Of Button)(configuracion, "cmdGuardar").PerformClick())
        Assert.Equal("winCRM - Versión monopuesto: 1.0 - Luis *", principal.Text)

        ' Closing the main window closes the hidden frmLogin, which ends the program
        Assert.False(login.Visible)
        principal.Close()
        ' The assert checks that the login form has been disposed once the main window is closed.
        Assert.True(login.IsDisposed)

        ' Without a database only the tools stay enabled
        TodoDeshabilitado = True
        Dim sinBD As New frmMain(New frmLogin)
        sinBD.Show()
        Assert.False(Opcion(sinBD, "mnuClientes").Enabled)
        Assert.False(Opcion(sinBD, "mnuMantenimiento").Enabled)
        Assert.False(Opcion(sinBD, "mnuEurowin").Enabled)
        Assert.True(Opcion(sinBD, "mnuHerramientas").Enabled)
        sinBD.Close()
        TodoDeshabilitado = False
    End Sub

    <Fact>
    Public Sub ClientesMuestraLaFichaYAbreSusTareasYOportunidades()
        baseDatosUtilizando = NuevaBDCRM()
        Ajustes("BDD") = baseDatosUtilizando
        ' Two clients, so the card has to pick the second by its id rather than show the first
        ' row.
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico) VALUES ('Ana', 'ana@empresa.example')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Consulta')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Localidad, EMail) VALUES ('Otro', 'Otro', 'B0', 'Lugo', 'o@o.example')",
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Localidad, EMail) VALUES ('Talleres Ruiz', 'Ruiz', 'B12345678', 'Soria', 'ruiz@talleres.example')")

        ' As frmListadoClientes and frmCalendario open it
        Dim ficha As New frmClientes
        ' The id has to be set before MostrarClienteDesdeOtroFormulario, which loads the card from
        ' it.
        ficha.IdClienteSeleccionado = 2
        ficha.Show()
        ficha.MostrarClienteDesdeOtroFormulario()
        Assert.Equal("Talleres Ruiz", Control(Of TextBox)(ficha, "txtNombreCliente").Text)
        Assert.Equal("B12345678", Control(Of TextBox)(ficha, "txtNif").Text)
        Assert.Equal("Soria", Control(Of TextBox)(ficha, "txtLocalidad").Text)

        ' The tasks window opens modally. ContestandoModales returns the texts of the windows it
        ' answered, here only the tasks window titled with the client's name.
        Assert.Equal({"Tareas - Talleres Ruiz"}, ContestandoModales(Sub() Control(Of Button)(ficha, "cmdTareas").PerformClick()))

        Control(Of Button)(ficha, "cmdOportunidades").PerformClick()
        ' Opportunities open without blocking, so the test finds that window among the open forms
        ' and closes it itself.
        Dim oportunidades As frmOportunidades = Application.OpenForms.OfType(Of frmOportunidades).Single
        Assert.Equal("Oportunidades - Talleres Ruiz", oportunidades.Text)
        oportunidades.Close()
        ficha.Close()
    End Sub

    <Fact>
    Public Sub ResumenClienteMuestraSusDatosYContactos()
        baseDatosUtilizando = NuevaBDCRM()
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Direccion, Localidad, EMail) VALUES ('Talleres Ruiz', 'Ruiz', 'B12345678', 'Calle Mayor 1', 'Soria', 'ruiz@talleres.example')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Cargo, Telefono, Email) VALUES (1, 2, 'Eva', 'Compras', '975000002', 'eva@talleres.example')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Cargo, Telefono, Email) VALUES (1, 1, 'Juan', 'Gerente', '975000001', 'juan@talleres.example')")

        ' As DatosEconomicos opens it
        Dim resumen As New frmResumenCliente(1)
        ContestandoModales(Sub() resumen.Show())
        Assert.Equal("Calle Mayor 1", Control(Of TextBox)(resumen, "txtDireccion").Text)
        Dim contactos As DataGridView = Control(Of DataGridView)(resumen, "dgvContactos")
        Assert.Equal(2, contactos.Rows.Count)
        Assert.Equal("Juan", contactos.Rows(0).Cells("Persona").Value)
        Assert.Equal("975000002", contactos.Rows(1).Cells("Telefono").Value)
        resumen.Close()
    End Sub

    <Fact>
    Public Sub ProcesosAvanzadosSoloConLaContraseñaDelTecnico()
        baseDatosUtilizando = NuevaBDCRM()
        ' The stored password is the encryption of the text with its quote doubled, because
        ' frmPassword doubles quotes in what is typed before encrypting it.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, NombreUsuario, Contraseña) VALUES ('Ana', 'ana@empresa.example', 'ana', '" & encriptar("cl''ave") & "')")
        Ajustes("Tecnico") = "Ana"

        Dim procesos As New frmProcesos
        procesos.Show()
        Dim lista As ListBox = Control(Of ListBox)(procesos, "lstProcesos")
        Dim basicos As Integer = lista.Items.Count
        ' "clave" encrypts to something else and is refused. "cl'ave" becomes "cl''ave" after
        ' doubling and matches the stored value.
        For Each intento In {"clave", "cl'ave"}
            Dim avisos As List(Of String) = ContestandoModales(
                Sub() Control(Of Button)(procesos, "cmdProcesosAvanzados").PerformClick(),
                Sub(f)
                    If TypeOf f Is frmPassword Then
                        Control(Of TextBox)(f, "txtContraseña").Text = intento
                        ' The click is posted with BeginInvoke so it runs after this handler
                        ' returns, while the password box is showing modally.
                        f.BeginInvoke(New Action(AddressOf Control(Of Button)(f, "cmdAceptar").PerformClick))
                    Else
                        ' Any other window is simply closed.
                        f.Close()
                    End If
                End Sub)
            ' The wrong attempt runs first, so Temp still holds the False the caller reset it to.
            ' The right attempt then sets it and adds the advanced processes to the list.
            If intento = "clave" Then
                Assert.False(Temp)
                Assert.Equal(basicos, lista.Items.Count)
                Assert.Equal(2, avisos.Count) ' the password box and "incorrect"
            Else
                Assert.True(Temp)
                Assert.True(lista.Items.Count > basicos)
            End If
        Next
        procesos.Close()
    End Sub

    <Fact>
    Public Sub IntroducirBBDDCentralGuardaLaConexionYTrabajaDesconectado()
        ' (Connecting from frmConfiguracion is in PantallasBTests)
        Ajustes("BDD") = "Data Source='local.sdf'"
        ' The stored value 1 shows the box ticked, and the value 0 read after saving is the
        ' unticked state.
        Ajustes("EstadoConexion") = 1
        Dim f As New frmIntroducirBBDDCentral
        f.Show()
        Assert.True(Control(Of CheckBox)(f, "chkConectado").Checked)
        Control(Of TextBox)(f, "txtBDDWinCRMGeneral").Text = "Provider=sqloledb;Data Source=servidor;Initial Catalog=WinCRM"
        Control(Of CheckBox)(f, "chkConectado").Checked = False
        ' Unticked and accepted, the central string is still saved, but baseDatosUtilizando falls
        ' back to the local BDD string.
        Control(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal("Provider=sqloledb;Data Source=servidor;Initial Catalog=WinCRM", Ajustes("BDDWinCRMGeneral"))
        Assert.Equal(0, Ajustes("EstadoConexion"))
        Assert.Equal("Data Source='local.sdf'", baseDatosUtilizando)
    End Sub

    <Fact>
    Public Sub RegistroGuardaLosDatosYSinRespuestaDelServicioNoQuedaCodigo()
        ' Cleared first so the asserts can tell whether the form wrote them.
        Ajustes("CodigoEncriptado") = ""
        Ajustes("Nombre") = ""
        Dim f As New FormularioLicencia
        f.Show()
        ' Every field is needed
        Control(Of TextBox)(f, "txtNombre").Text = "Ana Pérez"
        ' With only the name filled in, accepting shows one message and saves nothing.
        Assert.Single(ContestandoModales(Sub() Control(Of Button)(f, "cmdAceptar").PerformClick()))
        Assert.Equal("", Ajustes("Nombre"))

        Control(Of TextBox)(f, "txtEmail").Text = "ana@empresa.example"
        Control(Of TextBox)(f, "txtEmpresa").Text = "Empresa Ejemplo"
        Control(Of TextBox)(f, "txtTelefono").Text = "900000000"
        ' With all four fields filled in, one message appears, the form closes, and each field is
        ' stored in its setting together with the installation date.
        Dim avisos As List(Of String) = ContestandoModales(Sub() Control(Of Button)(f, "cmdAceptar").PerformClick())
        Assert.Single(avisos)
        Assert.True(f.IsDisposed)
        Assert.Equal("Ana Pérez", Ajustes("Nombre"))
        Assert.Equal("ana@empresa.example", Ajustes("Email"))
        Assert.Equal("Empresa Ejemplo", Ajustes("Empresa"))
        Assert.Equal("900000000", Ajustes("Telefono"))
        Assert.Equal(Today, CDate(Ajustes("FechaInstalacion")))
        ' The service did not register it, so frmLogin shows the registration again: no code to check
        Assert.Equal("", Ajustes("CodigoEncriptado"))
    End Sub
End Class
