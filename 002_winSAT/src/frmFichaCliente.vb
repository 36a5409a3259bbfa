' Read-only customer record screen. The constructor stores the customer id, and Load uses it to
' fill the text boxes, the ERP label, the contacts grid, the classifications list and a task
' viewer. All of the customer's tasks are read once into Tareas. The navigation buttons move the
' 1-based ContadorTarea, and CargarTarea turns that counter into a row index. If the customer row
' cannot be read, Load stops early and leaves every other section empty.
Imports Telerik.WinControls
Public Class frmFichaCliente
    Private m_IdCliente As Integer
    ''' <summary>
    ''' Filled once in Load. CargarTarea reads rows by position, so tasks appear in the order the
    ''' query returns them.
    ''' </summary>
    Private Tareas As DataSet
    ''' <summary>
    ''' Upper bound for task navigation. It stays 0 if the customer row was not found.
    ''' </summary>
    Private NumeroTareasCliente As Integer
    ''' <summary>
    ''' 1-based position of the task on screen. CargarTarea subtracts 1 from it to get the row
    ''' index.
    ''' </summary>
    Private ContadorTarea As Integer = 1

    Public Sub New(ByVal IDCliente As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        m_IdCliente = IDCliente
    End Sub

    Private Sub frmFichaCliente_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim DR As DataRow = Nothing
        Try
            ' Any failure, including a missing customer (Rows(0) throws), is swallowed and leaves
            ' DR as Nothing.
            DR = SelectSQL("SELECT * FROM Clientes WHERE IdCliente=" & m_IdCliente, CADENA_CONEXION_SQL, True).Tables(0).Rows(0)
        Catch ex As Exception
        End Try
        If Not DR Is Nothing Then
            Dim DS As DataSet = SelectSQL("SELECT Linea, Persona as Descripción, Telefono as Teléfono, Cargo, Email FROM ContactosClientes WHERE IdCliente=" & m_IdCliente, CADENA_CONEXION_SQL, True)
            Me.txtNombre.Text = CadenaSiNull(DR("NombreCliente"))
            Me.txtNombreComercial.Text = CadenaSiNull(DR("NombreComercial"))
            Me.txtNIF.Text = CadenaSiNull(DR("Nif"))
            Me.txtDireccion.Text = CadenaSiNull(DR("Direccion"))
            Me.txtCodPost.Text = CadenaSiNull(DR("CodigoPostal"))
            Me.txtLocalidad.Text = CadenaSiNull(DR("Localidad"))
            Me.txtProvincia.Text = CadenaSiNull(DR("Provincia"))
            Me.txtEmail.Text = CadenaSiNull(DR("Email"))
            Me.txtWeb.Text = CadenaSiNull(DR("Web"))
            Me.txtObservaciones.Text = CadenaSiNull(DR("Observaciones"))
            Dim CodClienteERP As String = CadenaSiNull(DR("CodigoClienteERP"))
            Dim CodClienteERP2 As String = CadenaSiNull(DR("CodigoClienteERP2"))
            ' Codes "A1" and "" give "ERP: A1", while "A1" and "B2" give "ERP: A1;B2". When both
            ' codes are empty the label keeps its designer text.
            If CodClienteERP <> "" Or CodClienteERP2 <> "" Then
                Dim Separador As String = ""
                If CodClienteERP <> "" And CodClienteERP2 <> "" Then Separador = ";"
                lblERP.Text = "ERP: " & CodClienteERP & Separador & CodClienteERP2
            End If
            Try
                Me.dgvContactos.DataSource = DS.Tables(0)
                ' Hides the key column. Any error here is ignored and leaves the grid as it was
                ' bound.
                Me.dgvContactos.Columns("Linea").IsVisible = False
            Catch ex As Exception

            End Try
            Me.CargarClasificaciones()

            Tareas = SelectSQL("SELECT * FROM Tareas WHERE IdCliente=" & m_IdCliente, CADENA_CONEXION_SQL, True)
            NumeroTareasCliente = Tareas.Tables(0).Rows.Count
            ' With no tasks the label shows "1/0", and the row lookup fails inside CargarTarea, so
            ' the task fields stay blank.
            Me.CargarTarea(1)
        End If
    End Sub

    Public Sub CargarClasificaciones()
        ' Clearing first keeps repeated calls from adding duplicate entries.
        lstClasificaciones.Items.Clear()
        Dim DS As DataSet = SelectSQL("SELECT NombreClasificacion FROM clasificaciones INNER JOIN clientesclasificaciones ON clasificaciones.nombreclasificacion = clientesclasificaciones.clasificacion WHERE IdCliente='" & m_IdCliente & "' ORDER BY NombreClasificacion", CADENA_CONEXION_SQL, True)
        For Each DR As DataRow In DS.Tables(0).Rows
            lstClasificaciones.Items.Add(DR("NombreClasificacion"))
        Next
    End Sub

    Public Sub CargarTarea(ByVal numero As Integer)
        ' Set before the lookup, so it updates even when the row does not exist.
        lblNumTarea.Text = numero & "/" & NumeroTareasCliente
        Try
            ' Fields are filled one by one. If a step throws, the fields after it keep the values
            ' of the previously shown task.
            Dim DR As DataRow = Tareas.Tables(0).Rows(numero - 1)
            Me.txtTarea.Text = CadenaSiNull(DR("Observaciones"))
            Me.txtTecnico.Text = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & DR("IdTecnico"), CADENA_CONEXION_SQL, True)
            Me.txtDepartamento.Text = LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & DR("IdDepartamento"), CADENA_CONEXION_SQL, True)
            Me.dtpFecha.Value = DR("Fecha")
            Me.txtHoraInicio.Text = CadenaSiNull(DR("HoraInicio"))
            Me.txtDuracion.Text = CadenaSiNull(DR("DuracionTexto"))

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdAceptar_Click(sender As System.Object, e As System.EventArgs) Handles cmdAceptar.Click
        Me.Close()
    End Sub

    Private Sub cmdPrimeraTarea_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrimeraTarea.Click
        ContadorTarea = 1
        Me.CargarTarea(ContadorTarea)
    End Sub

    Private Sub cmdTareaAnterior_Click(sender As System.Object, e As System.EventArgs) Handles cmdTareaAnterior.Click
        ' Keeps the counter at 1 or above.
        If ContadorTarea > 1 Then
            ContadorTarea -= 1
            Me.CargarTarea(ContadorTarea)
        End If
    End Sub

    Private Sub cmdTareaSiguiente_Click(sender As System.Object, e As System.EventArgs) Handles cmdTareaSiguiente.Click
        ' Keeps the counter at NumeroTareasCliente or below.
        If ContadorTarea < NumeroTareasCliente Then
            ContadorTarea += 1
            Me.CargarTarea(ContadorTarea)
        End If
    End Sub

    Private Sub cmdUltimaTarea_Click(sender As System.Object, e As System.EventArgs) Handles cmdUltimaTarea.Click
        ' With zero tasks this sets the counter to 0. CargarTarea(0) then asks for row -1, which
        ' throws and is swallowed, and the label shows "0/0".
        ContadorTarea = NumeroTareasCliente
        Me.CargarTarea(ContadorTarea)
    End Sub
End Class
