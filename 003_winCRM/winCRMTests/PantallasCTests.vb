Imports winCRM

''' <summary>
''' Jobs of frmMain's screens: the processes, the ERP import and export with its conflict dialog,
''' the collections list with a client's economic data, and the two central-database conflict
''' dialogs.
''' </summary>
<Collection("winCRM formularios")>
Public Class PantallasCTests

    ''' <summary>
    ''' Base folder of the test run, the same folder where NuevaBDCRM makes WinCRM.sdf and where
    ''' each server catalog lives as a .db file, so paths built on it reach the files the program
    ''' uses.
    ''' </summary>
    Private Shared ReadOnly Carpeta As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Builds a fresh CRM database, points both the local and the general setting at it, inserts
    ''' technician Ana and then the given rows, and only then creates and shows frmMain. Settings it
    ''' doesn't touch, such as those the collections test sets beforehand, keep their values.
    ''' </summary>
    Private Shared Function Principal(ByVal ParamArray sqls() As String) As frmMain
        baseDatosUtilizando = NuevaBDCRM()
        Ajustes("BDD") = baseDatosUtilizando
        Ajustes("BDDWinCRMGeneral") = baseDatosUtilizando
        Ajustes("Tecnico") = "Ana"
        ' In an empty database Ana gets IdTecnico 1, which later asserts rely on; her password is
        ' encriptar("clave"), the text the advanced-processes prompt is answered with.
        Ejecutar(baseDatosUtilizando, "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, Administrador, NombreUsuario, Contraseña) VALUES ('Ana', 'ana@empresa.example', 'True', 'ana', '" & encriptar("clave") & "')")
        ' Ejecutar asserts that each statement returns an empty error text, so a bad row fails the
        ' test here rather than inside a screen.
        Ejecutar(baseDatosUtilizando, sqls)
        TodoDeshabilitado = False
        Dim p As New frmMain(New frmLogin)
        p.Show()
        Return p
    End Function

    ''' <summary>
    ''' Selects a process by its exact list text and runs it while the modal windows it opens are
    ''' answered in order with the given texts. It returns how many distinct modal windows were
    ''' seen, which several asserts use to check the dialogs a process went through.
    ''' </summary>
    Private Shared Function Proceso(ByVal f As Form, ByVal nombre As String, ByVal ParamArray respuestas() As String) As Integer
        Control(Of ListBox)(f, "lstProcesos").SelectedItem = nombre
        Return ContestandoModales(Sub() Control(Of Button)(f, "cmdEjecutar").PerformClick(), Soporte.Respuestas(respuestas)).Count
    End Function

    <Fact>
    Public Sub ProcesosDuplicadosImportacionYAvanzados()
        ' Clients get ids 1 to 4 in order: 1 and 2 share a name, 2 and 3 share NIF B2, and the
        ' contacts of 3 and 4 share phone 975111; Solo matches nothing by name or NIF. The task
        ' stores 12:30 as text with Duracion 0 for the time correction.
        Dim p As frmMain = Principal(
            "INSERT INTO Clientes (NombreCliente, Nif, TelefonoPrincipal, Fax) VALUES ('Talleres Ruiz', 'B1', '975000', '975001')",
            "INSERT INTO Clientes (NombreCliente, Nif) VALUES ('Talleres Ruiz', 'B2')",
            "INSERT INTO Clientes (NombreCliente, Nif) VALUES ('Ruiz Hermanos', 'B2')",
            "INSERT INTO Clientes (NombreCliente, Nif) VALUES ('Solo', 'B9')",
            "INSERT INTO ContactosClientes (IdCliente, Linea, Telefono) VALUES (3, 1, '975111')",
            "INSERT INTO ContactosClientes (IdCliente, Linea, Telefono) VALUES (4, 1, '975111')",
            "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Fecha, Duracion, DuracionTexto) VALUES (1, 1, 'Consulta', '20240105', 0, '12:30')")
        Dim f As Form = AbrirOpcion(p, "mnuProcesos")
        Dim mensaje As Label = Control(Of Label)(f, "lblMensaje")
        Proceso(f, "Localizar clientes duplicados (comparación por nombre o NIF)")
        ' By name or NIF, clients 1 and 2 (same name) and 2 and 3 (same NIF) take in three
        ' clients, so the count is 3.
        Assert.Equal("Se han localizado 3 clientes duplicados.", mensaje.Text)
        Proceso(f, "Localizar clientes duplicados (comparación por teléfono)")
        ' By phone only clients 3 and 4 share 975111, hence 2.
        Assert.Equal("Se han localizado 2 clientes duplicados.", mensaje.Text)
        ' The results box holds the last run's list, one name per line, each ending in CrLf, the
        ' last one included.
        Assert.Equal("Ruiz Hermanos" & vbCrLf & "Solo" & vbCrLf, Control(Of TextBox)(f, "txtResultados").Text)

        Dim csv As String = IO.Path.Combine(Carpeta, "clientes.csv")
        ' A header line, then one row of semicolon-separated fields: a name with an apostrophe,
        ' NIF B77, address, three contact groups (Eva, Luis and one left empty) and the
        ' observations in the last field; written in the system's default encoding.
        IO.File.WriteAllLines(csv, {"cabecera", "Ferretería O'Neill;O'Neill;B77;C/ Sol 2;42001;Soria;Soria;on@x.example;;Eva;Compras;975222;eva@on.example;Luis;;975333;;;;;;Buen cliente"}, Text.Encoding.Default)
        ' The CSV path is the only answer; three modal windows open during the import.
        Assert.Equal(3, Proceso(f, "Importar clientes desde archivo Excel", csv))
        ' The new client follows the four existing ones as id 5, keeps the apostrophe, takes Buen
        ' cliente as its observations and is flagged PendienteTraspaso.
        Assert.Equal({"5|Ferretería O'Neill|B77|Buen cliente|True"}, Filas("SELECT IdCliente, NombreCliente, Nif, Observaciones, PendienteTraspaso FROM Clientes WHERE IdCliente=5", baseDatosUtilizando))
        ' Each of the three contact groups becomes a line numbered from 1, and the third is
        ' written even though all its fields are empty.
        Assert.Equal({"1|Eva|975222", "2|Luis|975333", "3||"}, Filas("SELECT Linea, Persona, Telefono FROM ContactosClientes WHERE IdCliente=5 ORDER BY Linea", baseDatosUtilizando))

        ' The advanced ones, behind the technician's password
        ContestandoModales(Sub() Control(Of Button)(f, "cmdProcesosAvanzados").PerformClick(), Respuestas("clave"))
        Proceso(f, "Corregir tiempos (DuracionTexto --> Duracion)")
        ' The text 12:30 becomes 12 × 60 + 30 = 750.
        Assert.Equal({"750"}, Filas("SELECT Duracion FROM Tareas", baseDatosUtilizando))

        ' Connection to the central catalog, read directly by Filas so its rows can be compared
        ' with the local ones.
        Dim central As String = "Provider=sqloledb;Data Source=servidor\SQLEXPRESS;Initial Catalog=WinCRM;User ID=sa;Password=x"
        ' Removing the central catalog's file first makes the generation start from no database;
        ' it is removed again at the end so later tests don't meet it.
        IO.File.Delete(IO.Path.Combine(Carpeta, "WinCRM.db"))
        ' Answered in order with server, user, password and catalog; five modal windows open, and
        ' the new central Clientes table is left empty.
        Assert.Equal(5, Proceso(f, "Generar base de datos central", "servidor\SQLEXPRESS", "sa", "x", "WinCRM"))
        Assert.Equal({"0"}, Filas("SELECT COUNT(*) FROM Clientes", central))
        ' The first answer is the local WinCRM.sdf that Principal made, so its rows are the ones
        ' copied.
        Proceso(f, "Traspasar datos de base de datos local (.sdf) a central (SQL Server)", IO.Path.Combine(Carpeta, "WinCRM.sdf"), "servidor\SQLEXPRESS", "sa", "x", "WinCRM")
        ' Ids are copied as they are, not renumbered, so both full lists match row for row.
        Assert.Equal(Filas("SELECT IdCliente, NombreCliente, Nif FROM Clientes", baseDatosUtilizando), Filas("SELECT IdCliente, NombreCliente, Nif FROM Clientes", central))
        Assert.Equal({"1|Ana|True"}, Filas("SELECT IdTecnico, NombreTecnico, Administrador FROM Tecnicos", central))
        ' The structure change takes the same four answers and also shows five modal windows.
        Assert.Equal(5, Proceso(f, "Modificar estructura de la base de datos central (SQL Server)", "servidor\SQLEXPRESS", "sa", "x", "WinCRM"))

        ' The phones of a database whose old columns were renamed OBSOLETO...
        For Each c In {"TelefonoPrincipal", "Telefono2", "Fax", "PersonaDeContacto1", "PersonaDeContactoTelefono1", "PersonaDeContactoEmail1", "PersonaDeContactoCargo1", "PersonaDeContacto2", "PersonaDeContactoTelefono2", "PersonaDeContactoEmail2", "PersonaDeContactoCargo2", "PersonaDeContacto3", "PersonaDeContactoTelefono3", "PersonaDeContactoEmail3", "PersonaDeContactoCargo3"}
            ' Renames the fifteen old phone and contact columns of the local Clientes to
            ' OBSOLETO-prefixed names, the layout the phone transfer reads from.
            Ejecutar(baseDatosUtilizando, "EXEC sp_rename 'Clientes." & c & "', 'OBSOLETO" & c & "', 'COLUMN'")
        Next
        Proceso(f, "Traspasar teléfonos a la nueva estructura")
        Assert.Equal({"1|Teléfono Principal|975000", "2|Fax|975001"}, Filas("SELECT Linea, Persona, Telefono FROM ContactosClientes WHERE IdCliente=1", baseDatosUtilizando))

        Ajustes("Empresa") = "Mi empresa"
        Proceso(f, "Resetear Settings")
        Assert.Equal("", Ajustes("Empresa"))
        ' Resetting rewrites Config.ini in the startup folder to the single text Utilizar SDF=1.
        Assert.Equal("Utilizar SDF=1", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "Config.ini")))
        p.Close()
        IO.File.Delete(IO.Path.Combine(Carpeta, "WinCRM.db"))
    End Sub

    <Fact>
    Public Sub EurowinImportaClientesYVisitasYExportaConConflicto()
        ' Local clients 1 and 2 carry the NIFs of ERP clients 43000001 (first Eurowin catalog) and
        ' 43000009 (second), so obtaining matches them instead of adding rows.
        Dim p As frmMain = Principal(
            "INSERT INTO Clientes (NombreCliente, Nif, Localidad) VALUES ('Talleres Ruiz', 'B12345678', 'Soria')",
            "INSERT INTO Clientes (NombreCliente, Nif, Localidad) VALUES ('Bodegas Sanz', 'B88', 'Aranda')")
        ' The catalogs the forms' own connection strings name, as files here
        Dim e1 = NuevaBDERP("WinCRM_Eurowin1"), e2 = NuevaBDERP("WinCRM_Eurowin2"), v1 = NuevaBDERP("WinCRM_Visitas1"), v2 = NuevaBDERP("WinCRM_Visitas2")
        ' The same prefixes serve both catalogs of each kind; each value list completes one row.
        Const CLIENTES As String = "INSERT INTO CLIENTES (CODIGO, NOMBRE, NOMBRE2, CIF, DIRECCION, CODPOST, POBLACION, PROVINCIA, EMAIL, HTTP) VALUES "
        Const AGENDA As String = "INSERT INTO AGENDA (FICHA, NOMBRE, CIF, DIRECCION, CP, POBLACION, PROVINCIA, E_MAIL, HTTP) VALUES "
        Ejecutar(e1, CLIENTES & "('43000001', 'Talleres Ruiz SL', 'Ruiz', 'B12345678', 'C/ Mayor 1', '42001', 'Soria', 'Soria', 'r@t.example', '')",
                 CLIENTES & "('43000002', 'Nuevo SA', 'Nuevo', 'B2222', '', '', 'Aranda', '', '', '')", CLIENTES & "('43000003', NULL, '', 'B33', '', '', '', '', '', '')")
        ' Card 8 has NIF B2222, the same as ERP client 43000002 in the first Eurowin catalog.
        Ejecutar(v1, AGENDA & "('7', 'Prospecto Uno', 'X1', '', '', 'Soria', '', '', '')", AGENDA & "('8', 'Nuevo (visita)', 'B2222', '', '', '', '', '', '')")
        ' The second catalog also holds a client with an empty CIF, which is still added.
        Ejecutar(e2, CLIENTES & "('43000009', 'Bodegas Sanz SA', 'Sanz', 'B88', '', '', 'Aranda', '', '', '')", CLIENTES & "('43000010', 'Sin Cif SL', '', '', '', '', '', '', '', '')")
        Ejecutar(v2, AGENDA & "('3', 'Prospecto Dos', 'X2', '', '', 'Soria', '', '', '')")

        Dim f As Form = AbrirOpcion(p, "mnuObtenerDatosDeEurowin")
        ' Each button is clicked twice; the row list asserted afterwards has no duplicates, so a
        ' second obtain over the same data adds nothing.
        Control(Of Button)(f, "cmdObtener1").PerformClick()
        Control(Of Button)(f, "cmdObtener1").PerformClick()
        Control(Of Button)(f, "cmdObtener2").PerformClick()
        Control(Of Button)(f, "cmdObtener2").PerformClick()
        ' Talleres Ruiz, matched by NIF, takes the ERP name and its code in the first pair of
        ' columns; Bodegas Sanz, matched from the second catalog, gets its code in the second
        ' pair. Nuevo SA, the unnamed 43000003 and Prospecto Uno are new rows, and card 8 matched
        ' Nuevo SA by NIF without replacing its CL code. Sin Cif SL and Prospecto Dos come from
        ' the second pair of catalogs; CL marks an ERP client and FU a card.
        Assert.Equal({"Talleres Ruiz SL|B12345678|43000001|CL||", "Bodegas Sanz SA|B88|||43000009|CL", "Nuevo SA|B2222|43000002|CL||", "|B33|43000003|CL||", "Prospecto Uno|X1|7|FU||", "Sin Cif SL||||43000010|CL", "Prospecto Dos|X2|||3|FU"},
                     Filas("SELECT NombreCliente, Nif, CodigoClienteERP, BaseDeDatosDeOrigen, CodigoClienteERP2, BaseDeDatosDeOrigen2 FROM Clientes", baseDatosUtilizando))
        ' Four clicks leave exactly two timestamps, one per origin, so a repeated obtain updates
        ' its parameter instead of adding another.
        Assert.Equal(2, Filas("SELECT Valor FROM Parametros WHERE Clave LIKE 'FechaYHoraUltimaObtencionDeDatosDeEurowinOrigen%'", baseDatosUtilizando).Length)
        f.Close()

        ' A client with no code becomes a card; one changed here raises the conflict, answered "mine"; one whose code left the ERP is passed over
        Ejecutar(baseDatosUtilizando, "INSERT INTO Clientes (NombreCliente, Nif, Localidad) VALUES ('Sin Codigo', 'B55', 'Lugo')",
                 "INSERT INTO Clientes (NombreCliente, CodigoClienteERP, BaseDeDatosDeOrigen) VALUES ('Baja en el ERP', '43000077', 'CL')",
                 "UPDATE Clientes SET Localidad='Soria capital' WHERE IdCliente=1")
        Dim g As Form = AbrirOpcion(p, "mnuEnviarDatosAEurowin")
        Dim conflictos As New List(Of String)
        ContestandoModales(Sub() Control(Of Button)(g, "cmdEnviar").PerformClick(),
                           Sub(m)
                               ' Records the conflicting client's NIF and the colour of its local
                               ' town box.
                               conflictos.Add(Control(Of TextBox)(m, "txtNif1").Text & "/" & Control(Of TextBox)(m, "txtLocalidad1").ForeColor.Name)
                               Control(Of Button)(m, "btModificarDatosPorLosMíos").PerformClick()
                           End Sub)
        ' Only client 1 conflicts: its town here no longer matches the ERP's Soria, and that box
        ' shows Crimson.
        Assert.Equal({"B12345678/Crimson"}, conflictos)
        ' Mine writes Soria capital to 43000001; nothing is added for Baja en el ERP, whose code
        ' 43000077 isn't in the catalog, nor for Sin Codigo.
        Assert.Equal({"43000001|B12345678|Soria capital", "43000002|B2222|Aranda", "43000003|B33|"}, Filas("SELECT CODIGO, CIF, POBLACION FROM CLIENTES", e1))
        ' Sin Codigo becomes card 4 in the second visits catalog, the number after the existing 3.
        Assert.Equal({"3|Prospecto Dos", "4|Sin Codigo"}, Filas("SELECT FICHA, NOMBRE FROM AGENDA", v2))
        ' The card number is written back to the client's second code.
        Assert.Equal({"4"}, Filas("SELECT CodigoClienteERP2 FROM Clientes WHERE NombreCliente='Sin Codigo'", baseDatosUtilizando))
        ' That card, changed here, raises its own conflict, and "mine" rewrites it
        Ejecutar(baseDatosUtilizando, "UPDATE Clientes SET Localidad='Lugo centro' WHERE NombreCliente='Sin Codigo'")
        ' Answers mine to every conflict box this send opens.
        ContestandoModales(Sub() Control(Of Button)(g, "cmdEnviar").PerformClick(), Sub(m) Control(Of Button)(m, "btModificarDatosPorLosMíos").PerformClick())
        Assert.Equal({"4|Sin Codigo|Lugo centro"}, Filas("SELECT FICHA, NOMBRE, POBLACION FROM AGENDA WHERE FICHA=4", v2))
        p.Close()
    End Sub

    <Fact>
    Public Sub CobrosAgrupadosYNoYDatosEconomicosDelCliente()
        ' p is made only after the settings below, which Principal does not reset.
        Dim p As frmMain = Nothing
        Dim comunes = NuevaBDERP("COMUNES_C"), ejercicio = NuevaBDERP("EJ2026")
        ' Date n days from today at midnight, in the text form the ERP rows store; -10 gives ten
        ' days ago.
        Dim fecha = Function(n As Integer) Today.AddDays(n).ToString("yyyy-MM-dd 00:00:00")
        Const PREVI As String = "INSERT INTO PREVI_CL (EMPRESA, CLIENTE, FACTURA, ORDEN, REFUNDIR, PAGARE, remesa, BANCO, F_PAGO, PERIODO, LIBRE_1, VENCIM, IMPORTE) VALUES ('01', "
        ' The EJERCICI row names EJ2026 as the default year. 43000001 has F-7 (120.5, ten days
        ' overdue), F-8 (80, yesterday) and F-10 (30, due in 30 days); 43000002 has F-9 (50) and
        ' F-11 (10, pagaré P-1), both overdue; 43000003 has F-12 with no due date. The observation
        ' belongs to F-7.
        Ejecutar(comunes, "INSERT INTO EJERCICI (RUTA, PREDET, [ANY]) VALUES ('EJ2026', 1, '2026')",
                 PREVI & "'43000001', 'F-7', 1, '', '', 0, '', '01', '2026', '', '" & fecha(-10) & "', 120.5)",
                 PREVI & "'43000001', 'F-8', 1, '', '', 0, '', '01', '2026', '', '" & fecha(-1) & "', 80)",
                 PREVI & "'43000001', 'F-10', 1, '', '', 0, '', '01', '2026', '', '" & fecha(30) & "', 30)",
                 PREVI & "'43000002', 'F-9', 1, '', '', 0, '', '01', '2026', '', '" & fecha(-3) & "', 50)",
                 PREVI & "'43000002', 'F-11', 1, '', 'P-1', 0, '', '01', '2026', '', '" & fecha(-5) & "', 10)",
                 PREVI & "'43000003', 'F-12', 1, '', '', 0, '', '01', '2026', '', NULL, 10)",
                 "INSERT INTO previobs (EMPRESA, FACTURA, ORDEN, Observacio) VALUES ('01', 'F-7', 1, 'Llamar el lunes')")
        ' The year catalog supplies the ERP names, seller Pedro, a payment form and a 200.5
        ' invoice F-7 from 40 days ago.
        Ejecutar(ejercicio, "INSERT INTO EMPRESA (CODIGO, NOMBRE) VALUES ('01', 'Mi Empresa SL')",
                 "INSERT INTO CLIENTES (CODIGO, NOMBRE, F_ALTA, VENDEDOR, FPAG, BLOQ_CLI) VALUES ('43000001', 'TALLERES RUIZ SL', '2020-03-01 00:00:00', '01', '01', 0)",
                 "INSERT INTO CLIENTES (CODIGO, NOMBRE, F_ALTA, VENDEDOR, FPAG, BLOQ_CLI) VALUES ('43000002', 'BODEGAS SANZ SA', '2021-03-01 00:00:00', '01', '01', 0)",
                 "INSERT INTO Vendedor (CODIGO, NOMBRE) VALUES ('01', 'Pedro')", "INSERT INTO fpag (CODIGO, NOMBRE) VALUES ('01', 'Recibo')",
                 "INSERT INTO C_ALBVEN (CLIENTE, FACTURA, IMPORTE, FECHA, FECHA_FAC) VALUES ('43000001', 'F-7', 200.5, '" & fecha(-40) & "', '" & fecha(-40) & "')")
        Ajustes("TecnicoListadoCobro") = "Ana" : Ajustes("TareaPorDefecto") = "Consulta" : Ajustes("IdDepartamento") = 1
        ' Principal inserts Ana first, so Luis becomes technician 2; clients 1 and 2 have Ana for
        ' collections and Vega has none.
        p = Principal("INSERT INTO Tecnicos (NombreTecnico) VALUES ('Luis')", "INSERT INTO Departamentos (NombreDepartamento) VALUES ('Ventas')", "INSERT INTO TiposTarea (NombreTipoTarea) VALUES ('Consulta')",
                      "INSERT INTO Clientes (NombreCliente, CodigoClienteERP, IdTecnicoCobro) VALUES ('Talleres Ruiz', '43000001', 1)",
                      "INSERT INTO Clientes (NombreCliente, CodigoClienteERP, IdTecnicoCobro) VALUES ('Bodegas Sanz', '43000002', 1)",
                      "INSERT INTO Clientes (NombreCliente, CodigoClienteERP) VALUES ('Vega', '43000003')",
                      "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono, Email) VALUES (1, 1, 'Eva', '975111', 'eva@t.example')",
                      "INSERT INTO Auxiliar (Clave, Valor) VALUES ('CadenaConexionEW1', '" & comunes & "')")

        Dim f As Form = Nothing
        ' Any message shown while the screen opens is closed; f is assigned inside the action.
        ContestandoModales(Sub() f = AbrirOpcion(p, "mnuGestionCobros"))
        Dim lista As DataGridView = Control(Of DataGridView)(f, "dgvPrevisionesPendientes")
        ' The values of column c for every row, as strings.
        Dim celdas = Function(g As DataGridView, c As Integer) Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i).Cells(c).Value)).ToArray()
        Assert.True(Control(Of CheckBox)(f, "chPrevisionesAgrupadas").Checked)
        ' Vega (43000003), whose only forecast has no due date, does not appear.
        Assert.Equal({"43000001", "43000002"}, celdas(lista, 4))
        ' Grouped sums: 120.5 + 80 = 200.5 for 43000001, with F-10 not counted, and 50 + 10 = 60
        ' for 43000002, the pagaré one included.
        Assert.Equal({"200.5", "60"}, celdas(lista, 11))
        ' The contact cell gives each contact as person - phone - email followed by CrLf.
        Assert.Equal("Eva - 975111 - eva@t.example" & vbCrLf, lista.Rows(0).Cells(12).Value)
        Control(Of CheckBox)(f, "chPrevisionesAgrupadas").Checked = False
        ' Ungrouped, one row per forecast, sorted here since the grid's order isn't asserted; F-10
        ' and F-12 are absent, as in the sums.
        Assert.Equal({"F-11", "F-7", "F-8", "F-9"}, celdas(lista, 9).OrderBy(Function(x) x).ToArray())

        ' A double-click opens the client's economic data
        Invocar(f, "dgvPrevisionesPendientes_CellDoubleClick", lista, New DataGridViewCellEventArgs(0, Array.IndexOf(celdas(lista, 9), "F-7")))
        Dim d As DatosEconomicos = Assert.IsType(Of DatosEconomicos)(p.MdiChildren.Last)
        ' The caption shows the ERP name without its SL.
        Assert.Equal("Datos Económicos - TALLERES RUIZ", d.Text)
        ' Here all three of the client's forecasts count: 120.5 + 80 + 30 = 230.50, shown with two
        ' decimals and the euro sign.
        Assert.Equal("230.50 €", Control(Of TextBox)(d, "txtPrevisionPagoPendientes").Text)
        ' The date equals F-10's due date, today plus 30.
        Assert.Equal(Today.AddDays(30), Control(Of DateTimePicker)(d, "dtpProximaGestionCobro").Value)
        ' Seller code 01 gives Pedro from the year catalog.
        Assert.Equal("Pedro", Control(Of TextBox)(d, "txtVendedorAsignado").Text)
        Dim previsiones As DataGridView = Control(Of DataGridView)(d, "dgvPrevisionesPendientes")
        ' Row 0 is F-7, whose observation fills column 8.
        Assert.Equal("Llamar el lunes", previsiones.Rows(0).Cells(8).Value)
        previsiones.CurrentCell = previsiones.Rows(0).Cells(0)
        ' A double-click there opens that forecast with its observation
        Dim prevision As String = ""
        Assert.Equal({"Previsión de cobro - Factura F-7"}, ContestandoModales(Sub() Invocar(d, "dgvPrevisionesPendientes_CellDoubleClick", previsiones, New DataGridViewCellEventArgs(0, 0)),
                                                                               Sub(m)
                                                                                   Dim filas As DataGridView = Control(Of DataGridView)(m, "dgvPrevision")
                                                                                   ' The forecast dialog shows a single row of 120.5
                                                                                   ' and F-7's observation, read before it is closed.
                                                                                   prevision = filas.Rows.Count & "|" & CDbl(filas.Rows(0).Cells("IMPORTE").Value) & "|" & Control(Of TextBox)(m, "txtObservaciones").Text
                                                                                   m.Close()
                                                                               End Sub))
        Assert.Equal("1|120.5|Llamar el lunes", prevision)
        ' With this data, index 2 is saved as IdTecnicoCobro 2 (Luis) and index 1 as 1.
        Control(Of ComboBox)(d, "cbTecnicoAsignado").SelectedIndex = 2
        ' Checking the box asks a yes/no question; Yes marks 43000001 as BLOQ_CLI in the year
        ' catalog, and 43000002 stays unblocked.
        ContestandoModales(Sub() Control(Of CheckBox)(d, "chkVentasBloqueadas").Checked = True, Pulsando("Yes"))
        Control(Of TextBox)(d, "txtTarea").Text = "Llamada de cobro"
        Control(Of DateTimePicker)(d, "dtpProximaGestionCobro").Value = Today.AddDays(7)
        ' Closing saves the next-management date and the collections technician, and stores the
        ' task text as a completed task for client 1 under the current technician Ana and the
        ' default type Consulta.
        Control(Of Button)(d, "cmdCerrar").PerformClick()
        Assert.Equal({"2|" & CStr(Today.AddDays(7))}, Filas("SELECT IdTecnicoCobro, ProximaGestionCobro FROM Clientes WHERE IdCliente=1", baseDatosUtilizando))
        Assert.Equal({"1|1|Consulta|Llamada de cobro|True"}, Filas("SELECT IdCliente, IdTecnico, TipoTarea, Observaciones, Completada FROM Tareas", baseDatosUtilizando))
        Assert.Equal({"43000001|True", "43000002|False"}, Filas("SELECT CODIGO, BLOQ_CLI FROM CLIENTES", ejercicio))

        ' A forecast with no due date stops the load with a message; the technician chosen then is kept
        Dim v As New DatosEconomicos(3, "43000003", "") With {.MdiParent = p}
        ' Loading Vega's data stops on the undated F-12 forecast with exactly one message.
        Assert.Single(ContestandoModales(Sub() v.Show()))
        Control(Of ComboBox)(v, "cbTecnicoAsignado").SelectedIndex = 1
        ' The technician change is saved at once, without closing the screen.
        Assert.Equal({"1"}, Filas("SELECT IdTecnicoCobro FROM Clientes WHERE IdCliente=3", baseDatosUtilizando))
        ' With no ERP entry, the blocked box asks nothing and writes nothing
        Dim w As New DatosEconomicos(3, "", "") With {.MdiParent = p}
        w.Show()
        ' With an empty ERP code, checking the box opens no question.
        Assert.Empty(ContestandoModales(Sub() Control(Of CheckBox)(w, "chkVentasBloqueadas").Checked = True))
        p.Close()
    End Sub

    <Fact>
    Public Sub ConflictosDeContactoYClienteMantienenOSobrescribenLaCentral()
        ' The central catalog CentralC is built from the CREATE TABLE and INSERT lines of scr.sql.
        Dim central As String = NuevaBDServidor("CentralC", IO.Path.Combine(Carpeta, "scr.sql"))
        Ejecutar(central, "INSERT INTO Clientes (NombreCliente, Nif, Localidad) VALUES ('Ruiz central', 'B1', 'Soria')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono) VALUES (1, 2, 'Eva', '975000')")
        Ajustes("BDD") = NuevaBDCRM()
        Ajustes("BDDWinCRMGeneral") = central
        Ejecutar(CStr(Ajustes("BDD")), "INSERT INTO Clientes (NombreCliente, Nif, Localidad, NombreClienteG, LocalidadG) VALUES ('Ruiz local', 'B1', 'Soria', 'Ruiz central', 'Almazán')",
                 "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono, PersonaG, TelefonoG) VALUES (1, 1, 'Eva', '975999', 'Eva M.', '975000')")
        ' Keeps the central data first, then overwrites it; the second pass starts from what the
        ' first left.
        For Each sobrescribir In {False, True}
            Dim contacto As New ResolucionConflictoContacto(1, 1, 1, 2)
            contacto.Show()
            Assert.Equal("975000", Control(Of TextBox)(contacto, "txtTelefonoC").Text)
            ' Crimson marks the person, whose stored PersonaG Eva M. differs from central Eva, and
            ' not the phone, whose TelefonoG equals central 975000.
            Assert.Equal({"Crimson", "WindowText"}, {Control(Of TextBox)(contacto, "txtPersonaL"), Control(Of TextBox)(contacto, "txtTelefonoL")}.Select(Function(t) t.ForeColor.Name).ToArray())
            Control(Of Button)(contacto, If(sobrescribir, "btModificarDatosPorLosMíos", "btNoModificarDatosGeneral")).PerformClick()
            ' Keeping leaves central 975000; overwriting writes the local 975999; the central
            ' table holds a single contact row.
            Assert.Equal({If(sobrescribir, "Eva|975999", "Eva|975000")}, Filas("SELECT Persona, Telefono FROM ContactosClientes", central))

            Dim cliente As New ResolucionConflictoUsuario(1, 1)
            cliente.Show()
            Assert.Equal("Ruiz central", Control(Of TextBox)(cliente, "txtNombreCliente2").Text)
            ' NombreClienteG equals the central name, so that box stays WindowText; LocalidadG
            ' Almazán differs from central Soria, so the town box is Crimson.
            Assert.Equal({"WindowText", "Crimson"}, {Control(Of TextBox)(cliente, "txtNombreCliente"), Control(Of TextBox)(cliente, "txtLocalidad")}.Select(Function(t) t.ForeColor.Name).ToArray())
            Control(Of Button)(cliente, If(sobrescribir, "btModificarDatosPorLosMíos", "btNoModificarDatosGeneral")).PerformClick()
            ' Overwriting replaces the central name with Ruiz local; NIF B1 is the same on both
            ' sides.
            Assert.Equal({If(sobrescribir, "Ruiz local|B1", "Ruiz central|B1")}, Filas("SELECT NombreCliente, Nif FROM Clientes", central))
        Next
    End Sub

End Class
