' Main window for recording a client support call. On load it picks the CRM database connection,
' derives the ERP connection strings, and fills the client list, subjects, departments, priorities
' and context menus. Choosing a client starts a one-second stopwatch and fixes the call's start
' date and time. The operator then types the query. Save, Save-and-new and Save-and-close go
' through Guardar, and Inicializar returns the form to a blank call. Most queries go through
' SelectSQLParametros against CADENA_CONEXION_SQL, so that global must be set before any of them
' runs, which is why Load assigns it first.
Imports Telerik
Imports System.Security.Cryptography
Imports Telerik.WinControls.UI
Imports System.Net.Mail
Imports System.Threading
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Elapsed seconds of the current call, shown by Crono_Tick. Zero together with a stopped Crono
    ''' means no call has started, which is the condition that lets a client selection start the
    ''' stopwatch.
    ''' </summary>
    Dim Segundos As Integer = 0
    Dim minutos As Integer = 3
    Dim CodigoCliente As String = ""
    Dim NombreCliente As String = ""
    Dim Dia As Integer
    Dim Mes As Integer
    Dim Ano As Integer
    Dim Hora As Integer
    Dim Minuto As Integer
    Dim Segundo As Integer
    ''' <summary>
    ''' Numeric id of the selected client; 0 when none is selected, which disables the client card
    ''' link.
    ''' </summary>
    Dim IdCliente As Integer = 0
    ''' <summary>
    ''' Date and start time of the call, captured once when the first client is chosen and not
    ''' refreshed when the client changes mid-call.
    ''' </summary>
    Dim Fecha As String = ""
    Dim HoraInicio As String = ""
    ''' <summary>
    ''' Chain of earlier task ids separated by ";", built in ActivarConsulta; empty for a fresh
    ''' call.
    ''' </summary>
    Dim IdTareaPadre As String = ""
    ''' <summary>
    ''' True only when the Prioridades table has at least one row; otherwise cboPrioridad stays
    ''' empty.
    ''' </summary>
    Dim UsaPrioridades As Boolean
    ''' <summary>
    ''' WithEvents so Crono_Tick receives its Tick events; the interval is set to one second in
    ''' Load.
    ''' </summary>
    Private WithEvents Crono As New System.Windows.Forms.Timer
    Private IdsTecnicosAsignados() As Integer
    Private tt1 As New ToolTip
    Private tt2 As New ToolTip
    Private tt3 As New ToolTip
    Private tt4 As New ToolTip
    Private tt5 As New ToolTip
    Private tt6 As New ToolTip
    Private tt7 As New ToolTip
    Private tt8 As New ToolTip
    Private tt9 As New ToolTip
    Private tt10 As New ToolTip
    Dim Pausado As Boolean
    Dim checkDefecto As Boolean = False

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuMarcarTareaCompletada As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmMarcarCompletada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2010BlueTheme1 As Telerik.WinControls.Themes.Office2010BlueTheme
    Friend WithEvents txtConsulta As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBusqueda As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblAsunto As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BreezeTheme1 As Telerik.WinControls.Themes.BreezeTheme
    Friend WithEvents chTareaCompleta As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents cboAsunto As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lstClientes As Telerik.WinControls.UI.RadListControl
    Friend WithEvents chTareasDptoSeleccionado As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pbTelefono As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbLocalizacion As System.Windows.Forms.PictureBox
    Friend WithEvents RadPanel4 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lblTiempo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboDepartamento As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadSeparator1 As Telerik.WinControls.UI.RadSeparator
    Friend WithEvents DesertTheme1 As Telerik.WinControls.Themes.DesertTheme
    Friend WithEvents dgvTareasIncompletas As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Office2010SilverTheme1 As Telerik.WinControls.Themes.Office2010SilverTheme
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents tsbCerrarSinGuardar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbGuardarYCerrar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbSalir As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbReenviar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbPausar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbGuardarYNueva As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbResetearSettings As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbCRM As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbBuscar As Telerik.WinControls.UI.RadButton
    Friend WithEvents TelerikMetroTheme1 As Telerik.WinControls.Themes.TelerikMetroTheme
    Friend WithEvents lblClienteSeleccionado As System.Windows.Forms.LinkLabel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' winCRM resetea sus settings y arranca winSAT con "RS" para que haga lo mismo con los suyos.
        If My.Application.CommandLineArgs.Count > 0 AndAlso My.Application.CommandLineArgs(0) = "RS" Then
            My.Settings.Reset()
            My.Settings.Save()
            MsgBox("Se han reseteado los settings de winSAT. El programa se cerrará.", MsgBoxStyle.Information, NOMBRE_APLICACION)
            End
        End If

        ' La base de datos del CRM, como en winCRM: la central si se está conectado, la local si no.
        If My.Settings.EstadoConexion = 1 Then
            CADENA_CONEXION_SQL = My.Settings.BDDWinCRMGeneral
        Else
            CADENA_CONEXION_SQL = My.Settings.BDD
        End If
        ' InStr returns 0 when the text is absent, so single-user mode is chosen only when the
        ' connection string mentions a ".sdf" file.
        VersionMonopuesto = InStr(CADENA_CONEXION_SQL, ".sdf") > 0
        UtilizarTecnicoAsignado = My.Settings.UtilizarTecnicoAsignado
        ' Si no hay ningún administrador, todos lo son.
        If CadenaSiNull(LeeUnCampoSQL("SELECT IdTecnico FROM Tecnicos WHERE Administrador <> 'False'", CADENA_CONEXION_SQL, True)) = "" Then
            TecnicoAdministrador = True
        Else
            TecnicoAdministrador = False
            For Each fila As DataRow In SelectSQLParametros("SELECT Administrador FROM Tecnicos WHERE IdTecnico=?", IdTecnico).Tables(0).Rows
                TecnicoAdministrador = BooleanSiNull(fila("Administrador"))
            Next
        End If

        ' Las bases de datos del ERP, como en winCRM: la de comunes está en Auxiliar y la del ejercicio es la que indica EJERCICI.
        CadenaConexionComunesEW = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionEW1'", CADENA_CONEXION_SQL, True))
        If CadenaConexionComunesEW <> "" Then
            Dim RutaEjercicio As String = Trim(LeeUnCampoSQL("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", CadenaConexionComunesEW, True))
            ' 16 is the length of "Initial Catalog=". For a string ending "...;Initial
            ' Catalog=ABC;User ID=u" the name taken is "ABC", cut at the next ";". Replace then
            ' swaps every occurrence of "ABC" in the string for the default fiscal year's RUTA.
            Dim NombreComunes As String = CadenaConexionComunesEW.Substring(CadenaConexionComunesEW.IndexOf("Initial Catalog=") + 16)
            If NombreComunes.Contains(";") Then NombreComunes = NombreComunes.Substring(0, NombreComunes.IndexOf(";"))
            CadenaConexion_EW = CadenaConexionComunesEW.Replace(NombreComunes, RutaEjercicio)
        End If
        CadenaConexionServicios_EW = CadenaConexion_EW
        CadenaConexion_APPServicios = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionAPPServicios'", CADENA_CONEXION_SQL, True))

        CargarClientes("")

        ' Subjects offered in the combo are the distinct non-empty subjects already used in past
        ' tasks.
        Dim dst As DataSet = SelectSQL("SELECT DISTINCT Asunto FROM Tareas WHERE Asunto<>'' ORDER BY Asunto", CADENA_CONEXION_SQL, True)
        For Each fila As DataRow In dst.Tables(0).Rows
            Me.cboAsunto.Items.Add(CStr(fila("Asunto")))
        Next

        ' Each department feeds two places. The combo item's Value carries the Departamento
        ' object, which ActivarConsulta and cboDepartamento_SelectedValueChanged read back through
        ' .Value.IdDepartamento. The menu item's Tag carries the id for ReasignarDepartamento.
        Dim MenuDepartamentos As New ToolStripMenuItem("Reasignar al departamento")
        dst = SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos ORDER BY NombreDepartamento", CADENA_CONEXION_SQL, True)
        For Each fila As DataRow In dst.Tables(0).Rows
            Dim dpto As New Departamento
            dpto.IdDepartamento = CStr(fila("IdDepartamento"))
            dpto.NombreDepartamento = Trim(CStr(fila("NombreDepartamento")))
            Dim Elemento As New RadListDataItem
            Elemento.Text = dpto.NombreDepartamento
            Elemento.Value = dpto
            Me.cboDepartamento.Items.Add(Elemento)
            Dim ItemDepartamento As New ToolStripMenuItem(dpto.NombreDepartamento)
            ItemDepartamento.Tag = dpto.IdDepartamento
            AddHandler ItemDepartamento.Click, AddressOf ReasignarDepartamento
            MenuDepartamentos.DropDownItems.Add(ItemDepartamento)
        Next
        Me.mnuMarcarTareaCompletada.Items.Add(MenuDepartamentos)

        ' Los técnicos destino sólo se ven en red (ver CargarTareasIncompletas).
        If Not VersionMonopuesto Then
            Dim MenuTecnicos As New ToolStripMenuItem("Asignar técnico destino")
            MenuTecnicos.Name = "tsmAsignarTecnicoDestino"
            dst = SelectSQL("SELECT IdTecnico, NombreTecnico FROM Tecnicos ORDER BY NombreTecnico", CADENA_CONEXION_SQL, True)
            For Each fila As DataRow In dst.Tables(0).Rows
                Dim ItemTecnico As New ToolStripMenuItem(CStr(fila("NombreTecnico")))
                ' The technician id travels in Tag as an Integer, to be read by the
                ' AsignarTecnicoDestino click handler.
                ItemTecnico.Tag = CInt(fila("IdTecnico"))
                AddHandler ItemTecnico.Click, AddressOf AsignarTecnicoDestino
                MenuTecnicos.DropDownItems.Add(ItemTecnico)
            Next
            Me.mnuMarcarTareaCompletada.Items.Add(MenuTecnicos)
        End If

        dst = SelectSQL("SELECT IdPrioridad, NombrePrioridad FROM Prioridades ORDER BY IdPrioridad", CADENA_CONEXION_SQL, True)
        UsaPrioridades = dst.Tables(0).Rows.Count > 0
        If UsaPrioridades Then
            For Each fila As DataRow In dst.Tables(0).Rows
                Dim unaPrioridad As New Prioridad
                unaPrioridad.IdPrioridad = CInt(fila("IdPrioridad"))
                unaPrioridad.NombrePrioridad = CStr(fila("NombrePrioridad"))
                Dim Elemento As New RadListDataItem
                Elemento.Text = unaPrioridad.NombrePrioridad
                Elemento.Value = unaPrioridad
                Me.cboPrioridad.Items.Add(Elemento)
            Next
        End If

        ' Tasks and counters are loaded after cboDepartamento is filled but before any department
        ' is chosen, so the department count filters on empty combo text.
        CargarTareasIncompletas("")
        CargarNumeroTareasPendientes()

        ' 1000 ms per tick, so every Tick adds exactly one second to Segundos.
        Crono.Interval = 1000
        Inicializar()

        ' Una vez al día se manda a los técnicos el resumen de las tareas desde el último envío.
        EnviarResumenDiario()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' El ancho, la posición y el orden de las columnas se recuperan en el siguiente arranque.
        ' En local la rejilla no tiene la columna "Técnico Destino": se guarda lo que hay, como al cargarlas.
        Try
            GuardarAnchoColumnas()
        Catch ex As Exception
        End Try
        GuardarPosicionColumnas()
    End Sub

    ''' <summary>
    ''' Carga en lstClientes los clientes cuyo nombre contiene el texto dado (todos si está vacío).
    ''' </summary>
    Private Sub CargarClientes(ByVal Texto As String)
        Me.lstClientes.Items.Clear()
        ' The text is uppercased and wrapped in "%" on both sides, giving a case-insensitive
        ' "contains" match. An empty text becomes "%%", which matches every non-null name.
        Dim ds As DataSet = SelectSQLParametros("SELECT IdCliente, NombreCliente, CodigoClienteERP FROM Clientes WHERE UPPER(NombreCliente) LIKE ? ORDER BY NombreCliente", "%" & UCase(Texto) & "%")
        For Each fila As DataRow In ds.Tables(0).Rows
            Dim ClienteActual As New Cliente
            ' Ids are kept as strings, so SeleccionarCliente and ActivarConsulta compare them as
            ' text.
            ClienteActual.IdCliente = CStr(fila("IdCliente"))
            ClienteActual.Nombre = Trim(CadenaSiNull(fila("NombreCliente")))
            ClienteActual.Codigo = Trim(CadenaSiNull(fila("CodigoClienteERP")))
            Dim Elemento As New RadListDataItem
            Elemento.Text = ClienteActual.Nombre
            Elemento.Value = ClienteActual
            Me.lstClientes.Items.Add(Elemento)
        Next
    End Sub

    ''' <summary>
    ''' Lee en un DataSet una SELECT de la base de datos del CRM, con un valor por cada ? de la sentencia.
    ''' </summary>
    Private Function SelectSQLParametros(ByVal CadenaSQL As String, ByVal ParamArray Valores() As Object) As DataSet
        ' OleDb parameters are positional: the "?" name is ignored, and the values must come in
        ' the same order as the "?" marks in CadenaSQL. Fill opens and closes the connection
        ' itself, and Using disposes it. Callers read Tables(0) rather than the "Datos" name.
        Dim ds As New DataSet
        Using cnn As New System.Data.OleDb.OleDbConnection(CADENA_CONEXION_SQL)
            Dim da As New System.Data.OleDb.OleDbDataAdapter(CadenaSQL, cnn)
            For Each Valor As Object In Valores
                da.SelectCommand.Parameters.AddWithValue("?", Valor)
            Next
            da.Fill(ds, "Datos")
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Deja la ventana lista para una consulta nueva: sin cliente, sin texto, sin prioridad (Guardar pone la de por defecto) y con el crono a cero.
    ''' </summary>
    Sub Inicializar()
        ' The stopwatch is stopped and Segundos zeroed before the client selection is cleared.
        ' That leaves the form in the "no call started" state, so the next client chosen starts a
        ' new call with fresh Fecha and HoraInicio.
        Crono.Stop()
        Segundos = 0
        Pausado = False
        Me.lblTiempo.Text = "0:00"
        Me.tsbPausar.Text = "Pausar [F6]"
        Me.txtConsulta.TextBoxElement.BackColor = Color.White
        Me.txtConsulta.Text = ""
        Me.cboAsunto.Text = ""
        IdTareaPadre = ""
        Me.lnkTareaPadre.Visible = False
        ' Unchecked shows "Tarea completa", so a new call defaults to a completed task; service
        ' and client e-mail are checked by default.
        Me.chTareaCompleta.CheckState = CheckState.Unchecked
        Me.chServicio.CheckState = CheckState.Checked
        Me.chEnviarMailCliente.CheckState = CheckState.Checked
        Me.cboPrioridad.SelectedIndex = -1
        ' Clearing the selection runs lstClientes_SelectedValueChanged, which empties the client
        ' labels and reloads the task grid.
        Me.lstClientes.SelectedIndex = -1
        Me.txtBusqueda.Focus()
    End Sub

    Sub GuardarYNuevo()
        ' The form is reset, or closed below, only when Guardar returns a positive value;
        ' otherwise the current call stays on screen for correction.
        If Guardar() > 0 Then Inicializar()
    End Sub

    Sub GuardarYCerrar()
        If Guardar() > 0 Then Me.Close()
    End Sub

    Sub AbrirCRM()
        ' Reuses the link handler and passes Nothing as the event arguments.
        lnkwinCRM_LinkClicked(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Continúa una consulta anterior: toma su cliente, asunto, departamento y texto, y la nueva la tendrá como tarea padre.
    ''' </summary>
    Sub ActivarConsulta(ByVal IdTarea As Integer)
        ' Expects the task to exist: Rows(0) throws when the query returns no row.
        Dim fila As DataRow = SelectSQLParametros("SELECT IdCliente, Asunto, Observaciones, IdDepartamento, TareaPadre FROM Tareas WHERE IdTarea=?", IdTarea).Tables(0).Rows(0)

        ' The client may be hidden by the current search filter. In that case the search box is
        ' cleared, the full list is reloaded and the selection is tried again. Selecting it also
        ' starts the stopwatch if no call is running.
        If Not SeleccionarCliente(CStr(fila("IdCliente"))) Then
            Me.txtBusqueda.Text = ""
            CargarClientes("")
            SeleccionarCliente(CStr(fila("IdCliente")))
        End If
        For Each Elemento As RadListDataItem In Me.cboDepartamento.Items
            If Elemento.Value.IdDepartamento = CStr(fila("IdDepartamento")) Then Me.cboDepartamento.SelectedItem = Elemento
        Next
        Me.cboAsunto.Text = CadenaSiNull(fila("Asunto"))
        Me.txtConsulta.Text = CadenaSiNull(fila("Observaciones"))
        ' The chain grows by one id per continuation. A task 42 with empty TareaPadre gives ";42";
        ' a task 42 whose TareaPadre is ";17" gives ";17;42".
        IdTareaPadre = CadenaSiNull(fila("TareaPadre")) & ";" & IdTarea
        Me.lnkTareaPadre.Visible = True
    End Sub

    ''' <summary>
    ''' Returns True and selects the first list item whose client id equals the sought one, or False
    ''' when the loaded list has none.
    ''' </summary>
    Private Function SeleccionarCliente(ByVal IdClienteBuscado As String) As Boolean
        For Each Elemento As RadListDataItem In Me.lstClientes.Items
            If Elemento.Value.IdCliente = IdClienteBuscado Then
                Me.lstClientes.SelectedItem = Elemento
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Estadísticas: tareas pendientes (todas y del departamento elegido), tiempo medio y eficiencia.
    ''' </summary>
    Sub CargarNumeroTareasPendientes()
        Me.lblIncidenciasPendientes.Text = CeroSiNull(LeeUnCampoSQL("SELECT COUNT(*) FROM Tareas WHERE Completada = 'False'", CADENA_CONEXION_SQL, True))
        ' The department count matches on the combo's visible text, so it follows whatever
        ' department name is currently shown.
        Me.lblIncidenciasPendientesDpto.Text = CeroSiNull(SelectSQLParametros("SELECT COUNT(*) FROM Tareas INNER JOIN Departamentos ON Tareas.IdDepartamento=Departamentos.IdDepartamento WHERE Completada = 'False' AND NombreDepartamento=?", Me.cboDepartamento.Text).Tables(0).Rows(0)(0))
        Dim Media As Integer = CInt(CeroSiNull(LeeUnCampoSQL("SELECT AVG(Duracion) FROM Tareas", CADENA_CONEXION_SQL, True)))
        ' Durations are formatted as minutes:seconds. An average of 125 gives "2:05"; Right("0" &
        ' 45, 2) keeps "45", so single digits get the leading zero and two-digit values are
        ' untouched.
        Me.lblTiempoMedioResolucion.Text = Media \ 60 & ":" & Strings.Right("0" & Media Mod 60, 2)

        ' CalculoEficiencia guarda un 1 por cada consulta que quedó completada y un 0 si no (las últimas 750).
        Dim VectorEficiencia As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'", CADENA_CONEXION_SQL, True))
        If VectorEficiencia.Length > 0 Then
            ' Share of "1" characters, rounded to one decimal: "1101" gives 3 * 100 / 4 = 75,
            ' shown as "75 %".
            Me.lblPorcentajeEficiencia.Text = Math.Round(VectorEficiencia.Count(Function(c) c = "1"c) * 100 / VectorEficiencia.Length, 1) & " %"
        Else
            Me.lblPorcentajeEficiencia.Text = ""
        End If
    End Sub

    Private Sub Crono_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Crono.Tick
        Segundos += 1
        ' Same m:ss format as the average time: 61 seconds shows "1:01".
        Me.lblTiempo.Text = Segundos \ 60 & ":" & Strings.Right("0" & Segundos Mod 60, 2)
    End Sub

    Private Sub lblTiempo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTiempo.Click
        Pausar()
    End Sub

    Private Sub lstClientes_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClientes.SelectedValueChanged
        ' All ten classification boxes are hidden and emptied first so icons from the previous
        ' client never linger.
        Dim Imagenes() As PictureBox = {pbClasificacion1, pbClasificacion2, pbClasificacion3, pbClasificacion4, pbClasificacion5, pbClasificacion6, pbClasificacion7, pbClasificacion8, pbClasificacion9, pbClasificacion10}
        For Each pb As PictureBox In Imagenes
            pb.Visible = False
            pb.Image = Nothing
        Next
        If Me.lstClientes.SelectedItem Is Nothing Then
            CodigoCliente = ""
            NombreCliente = ""
            IdCliente = 0
            Me.lblClienteSeleccionado.Text = ""
            Me.lblClienteInformacionAuxiliar.Text = ""
            Me.lblClienteLocalizacion.Text = ""
        Else
            Dim ClienteActual As Cliente = Me.lstClientes.SelectedValue
            IdCliente = CInt(ClienteActual.IdCliente)
            ' Both CodigoCliente and IdCliente are filled from the selected item's IdCliente.
            CodigoCliente = ClienteActual.IdCliente
            NombreCliente = ClienteActual.Nombre
            Me.lblClienteSeleccionado.Text = NombreCliente
            ' Expects the client row to exist, since Rows(0) throws otherwise.
            Dim fila As DataRow = SelectSQLParametros("SELECT * FROM Clientes WHERE IdCliente=?", IdCliente).Tables(0).Rows(0)
            Me.lblClienteInformacionAuxiliar.Text = Trim(CadenaSiNull(fila("TelefonoPrincipal")) & "  " & CadenaSiNull(fila("Email")))
            Me.lblClienteLocalizacion.Text = Trim(CadenaSiNull(fila("Direccion")) & "  " & CadenaSiNull(fila("CodigoPostal")) & " " & CadenaSiNull(fila("Localidad")) & "  " & CadenaSiNull(fila("Provincia")))

            Dim dst As DataSet = SelectSQLParametros("SELECT NombreClasificacion, Imagen FROM Clasificaciones INNER JOIN ClientesClasificaciones ON Clasificaciones.NombreClasificacion = ClientesClasificaciones.Clasificacion WHERE IdCliente=? ORDER BY NombreClasificacion", IdCliente)
            ' At most ten classifications are shown, in name order, one per box. A row with a null
            ' image still gets a visible box with its tooltip.
            For i As Integer = 0 To Math.Min(dst.Tables(0).Rows.Count, 10) - 1
                Dim Clasificacion As DataRow = dst.Tables(0).Rows(i)
                If Not IsDBNull(Clasificacion("Imagen")) Then Imagenes(i).Image = Image.FromStream(New IO.MemoryStream(CType(Clasificacion("Imagen"), Byte())))
                Me.tt.SetToolTip(Imagenes(i), CStr(Clasificacion("NombreClasificacion")))
                Imagenes(i).Visible = True
            Next

            ' La llamada empieza al elegir el cliente.
            If Segundos = 0 And Not Crono.Enabled Then
                Fecha = FechaFormatoSQLDe(Now)
                HoraInicio = Now.ToString("HH:mm:ss")
                Crono.Start()
            End If
        End If
        ' Runs in both branches, so the grid always follows the current client selection.
        CargarTareasIncompletas("")
    End Sub

    Private Sub lstClientes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClientes.DoubleClick
        Me.txtConsulta.Focus()
    End Sub

    Private Sub lstClientes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClientes.KeyDown
        ' Enter moves on to the query text; every other key goes to the shared cboAsunto_KeyDown
        ' handler.
        If e.KeyCode = Keys.Enter Then
            Me.txtConsulta.Focus()
        Else
            cboAsunto_KeyDown(sender, e)
        End If
    End Sub

    Private Sub txtBusqueda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBusqueda.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Selecting the first match raises SelectedValueChanged, so a search ended with Enter
            ' also starts the call stopwatch.
            CargarClientes(Me.txtBusqueda.Text)
            If Me.lstClientes.Items.Count > 0 Then
                Me.lstClientes.SelectedIndex = 0
                Me.lstClientes.Focus()
            End If
        Else
            cboAsunto_KeyDown(sender, e)
        End If
    End Sub

    Private Sub txtConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConsulta.KeyDown
        cboAsunto_KeyDown(sender, e)
    End Sub

    Private Sub chTareaCompleta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chTareaCompleta.KeyDown
        cboAsunto_KeyDown(sender, e)
    End Sub

    Private Sub chTareaCompleta_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chTareaCompleta.ToggleStateChanged
        ' Pulsado: la tarea queda pendiente (ver Guardar).
        If chTareaCompleta.CheckState = CheckState.Checked Then
            ' Grey while the task is marked as pending, green when it is complete.
            chTareaCompleta.BackColor = Color.FromArgb(220, 220, 220)
            chTareaCompleta.Text = "Tarea incompleta"
        Else
            chTareaCompleta.BackColor = Color.FromArgb(88, 221, 55)
            chTareaCompleta.Text = "Tarea completa"
        End If
    End Sub

    Private Sub cboDepartamento_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepartamento.SelectedValueChanged
        If Me.cboDepartamento.SelectedItem Is Nothing Then
            ' Module-level IdDepartamento is 0 when no department is chosen; the grid and counters
            ' are then reloaded for the new choice.
            IdDepartamento = 0
        Else
            IdDepartamento = CInt(Me.cboDepartamento.SelectedItem.Value.IdDepartamento)
        End If
        CargarTareasIncompletas("")
        CargarNumeroTareasPendientes()
    End Sub

    Private Sub cmdMostrarPaneles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrarPaneles.Click
        ' Toggles the side panel shown or hidden on each click.
        Me.RadPanel2.Visible = Not Me.RadPanel2.Visible
    End Sub

    Private Sub lblClienteSeleccionado_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClienteSeleccionado.LinkClicked
        ' The client card opens modally and only when a client is selected.
        If IdCliente <> 0 Then
            Dim Ficha As New frmFichaCliente(IdCliente)
            Ficha.ShowDialog()
        End If
    End Sub

    Private Sub tsbResetearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbResetearSettings.Click
        ' After confirmation the user settings go back to their defaults and are saved; the task
        ' grid is then reloaded.
        If MsgBox("¿Está seguro que desea resetear los settings?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, NOMBRE_APLICACION) = MsgBoxResult.Yes Then
            My.Settings.Reset()
            My.Settings.Save()
            CargarTareasIncompletas("")
        End If
    End Sub

    Private Sub tsbSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSalir.Click
        ' Closing goes through frmMain_FormClosing, so the column layout is saved on exit.
        Me.Close()
    End Sub

End Class
