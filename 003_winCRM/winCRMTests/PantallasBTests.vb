Imports winCRM

''' <summary>
''' Jobs 5-9 of winCRM's screens: products and a client's opportunities, technicians with access
''' control, opportunity types with their stages, classifications with an image, the configuration
''' and the central database, and the backup of the local database and its restore.
''' </summary>
<Collection("winCRM formularios")>
Public Class PantallasBTests

    ''' <summary>
    ''' Clicks the named button and answers the dialogs that click raises with the given button;
    ''' "Yes" suits delete confirmations, and callers pass "OK" where the screen only shows a
    ''' message.
    ''' </summary>
    Private Shared Sub Pulsar(ByVal f As Form, ByVal boton As String, Optional ByVal respuesta As String = "Yes")
        ContestandoModales(Sub() Control(Of Button)(f, boton).PerformClick(), Pulsando(respuesta))
    End Sub

    <Fact>
    Public Sub ProductosYOportunidadesDeUnClienteSeCreanEditanYBorran()
        ' Each test starts on a new database, and the same connection string also goes into the
        ' BDD setting, so screens that read either one reach the same file.
        baseDatosUtilizando = NuevaBDCRM()
        Ajustes("BDD") = baseDatosUtilizando
        ' With no products, Eliminar has nothing to delete
        Dim vacia As New frmProductos
        vacia.Show()
        ' The click is made directly, not through Pulsar, so no answer is prepared for a
        ' confirmation dialog.
        Control(Of Button)(vacia, "cmdEliminar").PerformClick()
        vacia.Close()
        ' Identity columns number the rows in insert order: the client is Id 1, Contabilidad is
        ' product 1 and Almacén is product 2.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Clientes (NombreCliente) VALUES ('Talleres Ruiz')",
                 "INSERT INTO Productos (NombreProducto, ObservacionesProducto) VALUES ('Contabilidad', '')",
                 "INSERT INTO Productos (NombreProducto, ObservacionesProducto) VALUES ('Almacén', 'Stock')")

        Dim productos As New frmProductos
        productos.Show()
        Dim lista As ListBox = Control(Of ListBox)(productos, "lstProductos")
        Control(Of Button)(productos, "cmdNuevo").PerformClick()
        Control(Of TextBox)(productos, "txtNombreProducto").Text = "Nóminas"
        Control(Of TextBox)(productos, "txtDescripcionProducto").Text = "Gestión de nóminas"
        ' Saving the new product inserts it as IdProducto 3, which the assertion on the whole
        ' table checks further down.
        Control(Of Button)(productos, "cmdGuardar").PerformClick()
        ' New then Cancel shows the first product again; Enter in the empty search box keeps it, and it is saved over
        Control(Of Button)(productos, "cmdNuevo").PerformClick()
        Control(Of Button)(productos, "cmdCancelar").PerformClick()
        ' Almacén shows first because the list is ordered by name: Almacén, Contabilidad, Nóminas.
        Assert.Equal("Almacén", Control(Of TextBox)(productos, "txtNombreProducto").Text)
        ' The private key handler is called by name with an Enter key argument, so the form reacts
        ' as if Enter were pressed in the search box.
        Invocar(productos, "txtBuscarProductos_KeyDown", productos, New KeyEventArgs(Keys.Enter))
        Control(Of Button)(productos, "cmdEditar").PerformClick()
        Control(Of TextBox)(productos, "txtDescripcionProducto").Text = "Existencias"
        Control(Of Button)(productos, "cmdGuardar").PerformClick()
        ' Filas returns one string per row, with the selected columns joined by "|".
        Assert.Equal({"Existencias"}, Filas("SELECT ObservacionesProducto FROM Productos WHERE NombreProducto='Almacén'"))
        ' The list holds plain strings, so a product is selected by assigning its name.
        lista.SelectedItem = "Contabilidad"
        Control(Of Button)(productos, "cmdEditar").PerformClick()
        Control(Of TextBox)(productos, "txtDescripcionProducto").Text = "Módulo contable"
        Control(Of Button)(productos, "cmdGuardar").PerformClick()
        lista.SelectedItem = "Almacén"
        Pulsar(productos, "cmdEliminar")
        ' Deleting product 2 leaves ids 1 and 3; the gap is not refilled, and the third column is
        ' the description typed for each product.
        Assert.Equal({"1|Contabilidad|Módulo contable", "3|Nóminas|Gestión de nóminas"}, Filas("SELECT * FROM Productos ORDER BY IdProducto"))
        Assert.Equal({"Contabilidad", "Nóminas"}, lista.Items.Cast(Of String))
        productos.Close()
        ' The connection each screen opens goes with it
        Assert.Equal(ConnectionState.Closed, EstadoConexion(productos))

        ' As the client's card opens it; a new one is created while the first stays selected
        Dim oportunidades As New frmOportunidades With {.IdClienteSeleccionado = 1, .NombreClienteSeleccionado = "Talleres Ruiz"}
        ' The client's id and name are set before Show, so the form's load works with client 1
        ' from the start.
        oportunidades.Show()
        Dim creadas As ListBox = Control(Of ListBox)(oportunidades, "lstOportunidades")
        ' On the first pass the opportunities list is empty, so nothing is selected before
        ' Contabilidad is added.
        For Each producto In {"Contabilidad", "Nóminas"}
            If creadas.Items.Count > 0 Then creadas.SelectedIndex = 0
            Control(Of ListBox)(oportunidades, "lstProductos").SelectedItem = producto
            Control(Of Button)(oportunidades, "cmdCrearOportunidad").PerformClick()
        Next
        ' Each opportunity is a ClientesProductos row of client id, product id and description;
        ' both start with an empty description.
        Assert.Equal({"1|1|", "1|3|"}, Filas("SELECT * FROM ClientesProductos ORDER BY IdProducto"))
        ' Index 1 is the Nóminas opportunity, product 3, which is the one that keeps its
        ' description after the delete below.
        creadas.SelectedIndex = 1
        Control(Of Button)(oportunidades, "cmdEditar").PerformClick()
        Control(Of TextBox)(oportunidades, "txtDescripcionOportunidad").Text = "Pide presupuesto en marzo"
        Control(Of Button)(oportunidades, "cmdGuardar").PerformClick()
        creadas.SelectedIndex = 0
        ' Index 0 is the Contabilidad opportunity; it is deleted once the confirmation is answered
        ' Yes.
        Pulsar(oportunidades, "cmdEliminar")
        Assert.Equal({"1|3|Pide presupuesto en marzo"}, Filas("SELECT * FROM ClientesProductos"))
        Assert.Equal({"Nóminas"}, creadas.Items.Cast(Of Object).Select(Function(o) o.ToString))
        ' None is selected then: Eliminar asks nothing
        Assert.Single(ContestandoModales(Sub() Control(Of Button)(oportunidades, "cmdEliminar").PerformClick(), Pulsando("No")))
        oportunidades.Close()
        Assert.Equal(ConnectionState.Closed, EstadoConexion(oportunidades))
    End Sub

    <Fact>
    Public Sub TecnicosConControlDeAccesoRechazanUnUsuarioOcupadoYGuardanLaContraseña()
        baseDatosUtilizando = NuevaBDCRM()
        ' Access control is switched on in Auxiliar, and Ana is seeded with the user name "ana",
        ' so that name is already taken when Marta is entered.
        Ejecutar(baseDatosUtilizando, "UPDATE Auxiliar SET Valor='1' WHERE Clave='ControlAcceso'",
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador, NombreUsuario, Contraseña) VALUES ('Ana', 'ana@empresa.example', 'True', 'ana', '" & encriptar("x") & "')")
        ' The shared flag is set before the form is created, so the form's load sees it.
        TecnicoAdministrador = True

        Dim f As New frmTecnicos
        f.Show()
        Control(Of Button)(f, "cmdNuevo").PerformClick()
        Control(Of TextBox)(f, "txtNombre").Text = "Marta"
        Control(Of TextBox)(f, "txtEmail").Text = "marta@empresa.example"
        ' The apostrophe in the password checks how quotes are carried through saving and editing.
        Control(Of TextBox)(f, "txtContraseñaTecnico").Text = "sec'reta"
        Dim usuario As TextBox = Control(Of TextBox)(f, "txtUsuarioTecnico")
        ' The loop ends on the free name "marta", so Guardar is left enabled for the saves that
        ' follow.
        For Each nombre In {"ana", "marta"}
            usuario.Text = nombre
            ' Leaving the box runs the check for a taken user name: "ana" shows the warning label
            ' and disables Guardar, while "marta" hides the label and enables it.
            Salir(usuario)
            Assert.Equal(nombre = "ana", Control(Of Label)(f, "lblUsuarioExistente").Visible)
            Assert.Equal(nombre = "marta", Control(Of Button)(f, "cmdGuardar").Enabled)
        Next
        ' A field left empty is refused, and what was typed stays to be finished
        Control(Of TextBox)(f, "txtNombre").Text = ""
        ' With the name empty, saving shows exactly one message and writes nothing.
        Assert.Single(ContestandoModales(Sub() Control(Of Button)(f, "cmdGuardar").PerformClick()))
        Assert.Equal("marta@empresa.example", Control(Of TextBox)(f, "txtEmail").Text)
        Control(Of TextBox)(f, "txtNombre").Text = "Marta"
        Control(Of Button)(f, "cmdGuardar").PerformClick()
        ' The expected value encrypts the password with its apostrophe doubled, so the stored
        ' value is the encrypted form of the quote-escaped text.
        Dim guardada As String = encriptar("sec''reta") ' as frmLogin compares it
        Assert.Equal({"marta|" & guardada}, Filas("SELECT NombreUsuario, Contraseña FROM Tecnicos WHERE NombreTecnico='Marta'"))

        ' Editing shows the password as typed, and saving keeps it
        Dim lista As ListBox = Control(Of ListBox)(f, "lstTecnicos")
        ' FindStringExact finds Marta's index whatever the order of the list.
        lista.SelectedIndex = lista.FindStringExact("Marta")
        Control(Of Button)(f, "cmdEditar").PerformClick()
        ' The edit box shows the password with a single apostrophe, and the next save must store
        ' the same encrypted value as the first one.
        Assert.Equal("sec'reta", Control(Of TextBox)(f, "txtContraseñaTecnico").Text)
        Control(Of TextBox)(f, "txtEmail").Text = "marta.g@empresa.example"
        Control(Of Button)(f, "cmdGuardar").PerformClick()
        ' Only the e-mail changed; the password column still equals the value from the first save.
        Assert.Equal({"marta.g@empresa.example|" & guardada}, Filas("SELECT EmailTecnico, Contraseña FROM Tecnicos WHERE NombreTecnico='Marta'"))

        lista.SelectedIndex = lista.FindStringExact("Marta")
        Pulsar(f, "cmdEliminar")
        ' Deleting Marta after confirmation leaves only the seeded technician.
        Assert.Equal({"Ana"}, Filas("SELECT NombreTecnico FROM Tecnicos"))
        f.Close()
    End Sub

    <Fact>
    Public Sub TiposDeOportunidadConSusEstadosYClasificacionesConImagen()
        baseDatosUtilizando = NuevaBDCRM()
        Dim estados As New frmEstados
        estados.Show()
        Control(Of Button)(estados, "cmdNuevo").PerformClick()
        Control(Of TextBox)(estados, "txtNombreOportunidad").Text = "Renovación"
        ' Saving a new opportunity type creates its Actividades row, Id 1, which is selected next
        ' so stages can be added to it.
        Control(Of Button)(estados, "cmdGuardar").PerformClick()
        Control(Of ListBox)(estados, "lstOportunidades").SelectedIndex = 0
        Control(Of Button)(estados, "cmdNuevoEstado").PerformClick()
        Control(Of TextBox)(estados, "txtNombreEstado").Text = "Interesado"
        ' The stage's colour is read from the label's background colour.
        Control(Of Label)(estados, "lblColor").BackColor = Drawing.Color.Orange
        Control(Of NumericUpDown)(estados, "spinOrden").Value = 1
        Control(Of Button)(estados, "cmdGuardarEstado").PerformClick()
        Dim blanco As Integer = Drawing.Color.White.ToArgb, naranja As Integer = Drawing.Color.Orange.ToArgb
        ' Saving the type also created a default "Sin estado" stage with order 0 and white;
        ' colours are stored as ARGB integers, and both stages belong to activity 1.
        Dim esperado As String() = {"Sin estado|" & blanco & "|0|1", "Interesado|" & naranja & "|1|1"}
        Assert.Equal(esperado, Filas("SELECT NombreEstado, Color, Orden, IdActividad FROM Estados ORDER BY Orden"))
        ' Stages only for a selected opportunity: not after a new one is cancelled, nor after a search
        Dim panel As Panel = Control(Of Panel)(estados, "panelEstados")
        Control(Of Button)(estados, "cmdNuevo").PerformClick()
        Control(Of Button)(estados, "cmdCancelar").PerformClick()
        ' Cancelling a new type leaves none selected, so the stages panel stays hidden.
        Assert.False(panel.Visible)
        Control(Of ListBox)(estados, "lstOportunidades").SelectedIndex = 0
        Control(Of TextBox)(estados, "txtBuscar").Text = "Reno"
        ' Typing in the search box filters the list and hides the panel until a type is selected
        ' again.
        Assert.False(panel.Visible)
        Control(Of ListBox)(estados, "lstOportunidades").SelectedIndex = 0
        ' The default stage cannot be deleted
        Control(Of ListBox)(estados, "lstEstados").SelectedIndex = 0
        ' Index 0 is "Sin estado"; the confirmation is answered Yes, yet the stage table must come
        ' out unchanged.
        Pulsar(estados, "cmdEliminarEstado")
        Assert.Equal(esperado, Filas("SELECT NombreEstado, Color, Orden, IdActividad FROM Estados ORDER BY Orden"))
        ' Deleting the type removes its stages too, including the default one that could not be
        ' deleted alone.
        Pulsar(estados, "cmdEliminar")
        Assert.Empty(Filas("SELECT * FROM Actividades"))
        Assert.Empty(Filas("SELECT * FROM Estados"))
        estados.Close()

        Dim clasificaciones As New frmClasificaciones
        clasificaciones.Show()
        Control(Of Button)(clasificaciones, "cmdNuevo").PerformClick()
        Control(Of TextBox)(clasificaciones, "txtNombre").Text = "Preferente"
        Dim imagen As PictureBox = Control(Of PictureBox)(clasificaciones, "pbImagen")
        ' A 20×20 bitmap is put straight into the picture box in place of choosing a file.
        imagen.Image = New Drawing.Bitmap(20, 20) ' as cmdExaminar loads the chosen file
        Control(Of Button)(clasificaciones, "cmdGuardar").PerformClick()
        Control(Of ListBox)(clasificaciones, "lstClasificaciones").SelectedIndex = 0
        Control(Of Button)(clasificaciones, "cmdEditar").PerformClick()
        Control(Of TextBox)(clasificaciones, "txtNombre").Text = "Muy preferente"
        Control(Of Button)(clasificaciones, "cmdGuardar").PerformClick()
        Control(Of ListBox)(clasificaciones, "lstClasificaciones").SelectedIndex = 0
        ' Selecting the row again reloads the stored image, so the width of 20 shows that an edit
        ' that only renamed the row kept its image.
        Assert.Equal(20, imagen.Image.Width)
        ' A new one's image is taken out of the box only, not from the selected row
        Control(Of Button)(clasificaciones, "cmdNuevo").PerformClick()
        imagen.Image = New Drawing.Bitmap(20, 20)
        ' With a new record in progress, removing the image clears only the box and shows no
        ' dialog.
        Assert.Empty(ContestandoModales(Sub() Control(Of Button)(clasificaciones, "cmdQuitarImagen").PerformClick()))
        Control(Of Button)(clasificaciones, "cmdCancelar").PerformClick()
        ' After the cancel, the saved row still has its image and the new name.
        Assert.Equal({"Muy preferente"}, Filas("SELECT NombreClasificacion FROM Clasificaciones WHERE Imagen IS NOT NULL"))
        clasificaciones.Close()
    End Sub

    <Fact>
    Public Sub ConfiguracionSeGuardaSeReleeYCambiaLaBaseCentral()
        baseDatosUtilizando = NuevaBDCRM()
        Ajustes("BDD") = baseDatosUtilizando
        ' Local and central settings point to the same database, and EstadoConexion starts at 0 so
        ' the change to 1 after connecting can be checked.
        Ajustes("BDDWinCRMGeneral") = baseDatosUtilizando
        Ajustes("EstadoConexion") = 0
        Ajustes("Tecnico") = "Ana"
        Ejecutar(baseDatosUtilizando,
                 "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador) VALUES ('Ana', 'ana@empresa.example', 'True')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')",
                 "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Soporte')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Consulta')",
                 "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Visita')")
        TextoTemp = "winCRM - Versión monopuesto: 1.0"
        TodoDeshabilitado = False
        VersionMonopuesto = False
        ' These shared values are set before the main window is built; it is the MDI parent of
        ' every configuration window here.
        Dim principal As New frmMain(New frmLogin)
        principal.Show()

        Dim f As New frmConfiguracion With {.MdiParent = principal}
        f.Show()
        ' Setting the Text picks the seeded entries "Soporte" and "Visita".
        Control(Of ComboBox)(f, "cboDepartamento").Text = "Soporte"
        Control(Of NumericUpDown)(f, "spinDiasImportacion").Value = 15
        Control(Of ComboBox)(f, "cboTareasDefecto").Text = "Visita"
        Control(Of ComboBox)(f, "cboPlanificacionDefecto").Text = "Visita"
        Control(Of CheckBox)(f, "chUtilizarTecnicoAsignado").Checked = True
        Control(Of CheckBox)(f, "chControlAcceso").Checked = True
        ' Saving shows a message answered with OK, then closes and disposes the form.
        Pulsar(f, "cmdGuardar", "OK")
        Assert.True(f.IsDisposed)
        ' The access-control box is written to Auxiliar as "1".
        Assert.Equal({"1"}, Filas("SELECT Valor FROM Auxiliar WHERE Clave='ControlAcceso'"))

        ' Read back by the next configuration window
        f = New frmConfiguracion With {.MdiParent = principal}
        f.Show()
        Assert.Equal("Soporte", Control(Of ComboBox)(f, "cboDepartamento").Text)
        ' NumericUpDown.Value is a Decimal, so the expected value is the Decimal literal 15D to
        ' match its type.
        Assert.Equal(15D, Control(Of NumericUpDown)(f, "spinDiasImportacion").Value)
        Assert.Equal("Visita", Control(Of ComboBox)(f, "cboTareasDefecto").Text)
        Assert.Equal("Visita", Control(Of ComboBox)(f, "cboPlanificacionDefecto").Text)
        Assert.True(Control(Of CheckBox)(f, "chUtilizarTecnicoAsignado").Checked)
        Assert.True(Control(Of CheckBox)(f, "chControlAcceso").Checked)

        ' The central database: connected to it from now on
        Dim conectar As Action = Sub() ContestandoModales(Sub() Control(Of Button)(f, "cmdRutaBDDCentral").PerformClick(),
                                                          Sub(central)
                                                              ' The handler receives the dialog opened by
                                                              ' cmdRutaBDDCentral, marks it as connected and
                                                              ' accepts it.
                                                              Control(Of CheckBox)(central, "chkConectado").Checked = True
                                                              Control(Of Button)(central, "cmdAceptar").PerformClick()
                                                          End Sub)
        conectar()
        ' Accepting the dialog switched the connection state to 1 and left the central path
        ' pointing at the same database.
        Assert.Equal(1, Ajustes("EstadoConexion"))
        Assert.Equal(Ajustes("BDDWinCRMGeneral"), baseDatosUtilizando)
        ' The technician combo now lists the central database's technicians, and Ana is the only
        ' one.
        Assert.Equal(1, Control(Of ComboBox)(f, "cboTecnico").Items.Count)
        ' A central database with no departments nor task types yet
        Ejecutar(baseDatosUtilizando, "DELETE FROM Departamentos", "DELETE FROM TiposTarea")
        ' Connecting again after the tables are emptied reloads the combos, so the departments
        ' left over from the first load are gone.
        conectar()
        Assert.Empty(Control(Of ComboBox)(f, "cboDepartamento").Items)
        f.Close()
        ' The stored default task is blanked before the form is reopened, so its load runs against
        ' an empty TiposTarea with no saved value.
        Ajustes("TareaPorDefecto") = ""
        f = New frmConfiguracion With {.MdiParent = principal}
        f.Show()
        Assert.Empty(Control(Of ComboBox)(f, "cboTareasDefecto").Items)
        principal.Close()
        ' The connection state is set back to 0 because Ajustes is shared with the other tests.
        Ajustes("EstadoConexion") = 0
    End Sub

    <Fact>
    Public Sub CopiaDeSeguridadEnGzYRestauracion()
        ' The form works on the program folder's WinCRM.sdf (the test host's folder here)
        Dim vivo As String = IO.Path.Combine(Application.StartupPath, "WinCRM.sdf")
        Dim nueva As String = NuevaBDCRM()
        ' If the new database is not already the program folder's file, the WinCRM.sdf from the
        ' test's base folder is copied over it, replacing any earlier copy.
        If Not nueva.Contains(vivo) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinCRM.sdf"), vivo, True)
        baseDatosUtilizando = "Data Source='" & vivo & "';Provider=Microsoft.sqlserver.ce.oledb.3.5;"
        ' This client exists before the backup, so it must survive the restore.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Clientes (NombreCliente) VALUES ('Antes de la copia')")
        Ajustes("CSRuta") = ""
        ' Both backup settings are cleared, so the checks after the backup prove that the form
        ' itself writes them.
        Ajustes("CSDirectorioFechaActual") = False
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "copiasWinCRM")
        ' The destination folder is recreated empty, so only this run's files are in it.
        If IO.Directory.Exists(carpeta) Then IO.Directory.Delete(carpeta, True)
        IO.Directory.CreateDirectory(carpeta)

        Dim f As New frmCopiasSeguridad
        f.Show()
        ' The path ends in a backslash, and it is stored back with the backslash.
        Control(Of TextBox)(f, "txtDestinoCS").Text = carpeta & "\"
        Control(Of CheckBox)(f, "chGuardarConFechaActual").Checked = True
        Pulsar(f, "cmdEjecutar", "OK")
        ' With the date option on, the copy goes into a subfolder named after today's short date
        ' with its slashes turned into underscores, as a gzip of WinCRM.sdf.
        Dim copia As String = IO.Path.Combine(carpeta, Now.ToShortDateString.Replace("/", "_"), "WinCRM.sdf.gz")
        Assert.True(IO.File.Exists(copia))
        Assert.Equal(carpeta & "\", Ajustes("CSRuta"))
        Assert.True(CBool(Ajustes("CSDirectorioFechaActual")))

        ' This row is added after the backup, so a successful restore must remove it.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Clientes (NombreCliente) VALUES ('Tras la copia')")
        ' Tab 1 holds the restore controls.
        Control(Of TabControl)(f, "tbCopiasSeguridad").SelectedIndex = 1
        ' A file that is not a copy: the error is shown and the database stays
        Dim mala As String = IO.Path.Combine(carpeta, "mala.gz")
        ' A plain-text file with a .gz name is not valid gzip data.
        IO.File.WriteAllText(mala, "no es una copia")
        Control(Of TextBox)(f, "txtOrigenCS").Text = mala
        ' The error message is answered with OK, and the database keeps both clients.
        Pulsar(f, "cmdEjecutar2", "OK")
        Assert.Equal({"Antes de la copia", "Tras la copia"}, Filas("SELECT NombreCliente FROM Clientes"))
        Control(Of TextBox)(f, "txtOrigenCS").Text = copia
        Pulsar(f, "cmdEjecutar2", "OK")
        f.Close()
        ' Restoring the real copy brings back the database as it was at backup time, so only the
        ' earlier client remains.
        Assert.Equal({"Antes de la copia"}, Filas("SELECT NombreCliente FROM Clientes"))
        ' The replaced database is kept aside
        Dim apartadas As String() = IO.Directory.GetFiles(Application.StartupPath, "WinCRM_sdf_eliminado_*.bak")
        Assert.Single(apartadas)
        IO.File.Delete(apartadas(0))
        ' The live file is deleted only when this test copied it there.
        If Not nueva.Contains(vivo) Then IO.File.Delete(vivo)
        IO.Directory.Delete(carpeta, True)
    End Sub

End Class
