''' <summary>
''' Shows one customer side by side from two databases: the local record from My.Settings.BDD in the
''' plain boxes, and the general record from My.Settings.BDDWinCRMGeneral in the boxes ending in 2.
''' The constructor stores both ids, and Load uses them to read the two rows. Load also marks in
''' crimson each local field whose general value differs from the copy kept in the local row's G
''' column. One button closes without writing; the other writes the local boxes over the general
''' row, then closes.
''' </summary>
Public Class ResolucionConflictoUsuario

    Private m_IdClientelocal As Integer
    Private m_IdClienteGeneral As Integer

#Region "NEW"
    ''' <summary>
    ''' Load reads both ids once to select its rows, so they must be set here.
    ''' </summary>
    Public Sub New(ByVal IdCliLocal As Integer, ByVal idClienteGeneral As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        m_IdClientelocal = IdCliLocal
        m_IdClienteGeneral = idClienteGeneral

    End Sub
#End Region

#Region "LOAD"
    Private Sub ResolucionConflictoUsuario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each query needs at least one row, because Rows(0) on an empty table throws. A missing
        ' id in either database stops Load before any box is filled.
        Dim drCliGeneral As DataRow = SelectSQL("SELECT * FROM Clientes WHERE IdCliente=" & m_IdClienteGeneral, My.Settings.BDDWinCRMGeneral).Tables(0).Rows(0)
        Dim drCliente As DataRow = SelectSQL("SELECT * FROM Clientes WHERE IdCliente=" & m_IdClientelocal, My.Settings.BDD).Tables(0).Rows(0)


        'Datos generales
        txtNombreCliente.Text = CadenaSiNull(drCliente("NombreCliente"))
        txtNombreCliente2.Text = CadenaSiNull(drCliGeneral("NombreCliente"))
        ' The general value is compared with NombreClienteG, the local row's stored general copy,
        ' not with the local NombreCliente shown beside it. For example, general "A" with
        ' NombreClienteG "B" turns the local box crimson even when the local NombreCliente is also
        ' "A".
        If (CadenaSiNull(drCliGeneral("NombreCliente")) <> CadenaSiNull(drCliente("NombreClienteG"))) Then txtNombreCliente.ForeColor = Color.Crimson

        txtNombreComercial.Text = CadenaSiNull(drCliente("NombreComercial"))
        txtNombreComercial2.Text = CadenaSiNull(drCliGeneral("NombreComercial"))
        If (CadenaSiNull(drCliGeneral("NombreComercial")) <> CadenaSiNull(drCliente("NombreComercialG"))) Then txtNombreComercial.ForeColor = Color.Crimson

        ' Nif is filled on both sides but has no comparison, so it is never highlighted.
        txtNif.Text = CadenaSiNull(drCliente("Nif"))
        txtNif2.Text = CadenaSiNull(drCliGeneral("Nif"))

        txtDireccion.Text = CadenaSiNull(drCliente("Direccion"))
        txtDireccion2.Text = CadenaSiNull(drCliGeneral("Direccion"))
        If (CadenaSiNull(drCliGeneral("Direccion")) <> CadenaSiNull(drCliente("DireccionG"))) Then txtDireccion.ForeColor = Color.Crimson

        txtCodigoPostal.Text = CadenaSiNull(drCliente("CodigoPostal"))
        txtCodigoPostal2.Text = CadenaSiNull(drCliGeneral("CodigoPostal"))
        If (CadenaSiNull(drCliGeneral("CodigoPostal")) <> CadenaSiNull(drCliente("CodigoPostalG"))) Then txtCodigoPostal.ForeColor = Color.Crimson

        txtLocalidad.Text = CadenaSiNull(drCliente("Localidad"))
        txtLocalidad2.Text = CadenaSiNull(drCliGeneral("Localidad"))
        If (CadenaSiNull(drCliGeneral("Localidad")) <> CadenaSiNull(drCliente("LocalidadG"))) Then txtLocalidad.ForeColor = Color.Crimson

        txtProvincia.Text = CadenaSiNull(drCliente("Provincia"))
        txtProvincia2.Text = CadenaSiNull(drCliGeneral("Provincia"))
        If (CadenaSiNull(drCliGeneral("Provincia")) <> CadenaSiNull(drCliente("ProvinciaG"))) Then txtProvincia.ForeColor = Color.Crimson

        txtEMail.Text = CadenaSiNull(drCliente("Email"))
        txtEMail2.Text = CadenaSiNull(drCliGeneral("Email"))
        If (CadenaSiNull(drCliGeneral("Email")) <> CadenaSiNull(drCliente("EmailG"))) Then txtEMail.ForeColor = Color.Crimson

        txtWeb.Text = CadenaSiNull(drCliente("Web"))
        txtWeb2.Text = CadenaSiNull(drCliGeneral("Web"))
        If (CadenaSiNull(drCliGeneral("Web")) <> CadenaSiNull(drCliente("WebG"))) Then txtWeb.ForeColor = Color.Crimson

        txtObservaciones.Text = CadenaSiNull(drCliente("Observaciones"))
        txtObservaciones2.Text = CadenaSiNull(drCliGeneral("Observaciones"))
        If (CadenaSiNull(drCliGeneral("Observaciones")) <> CadenaSiNull(drCliente("ObservacionesG"))) Then txtObservaciones.ForeColor = Color.Crimson

    End Sub
#End Region

#Region "MostrarNoModificarDatosGeneral"
    ''' <summary>
    ''' Closes without writing, leaving both databases unchanged.
    ''' </summary>
    Private Sub btNoModificarDatosGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNoModificarDatosGeneral.Click
        Me.Close()
    End Sub
#End Region

#Region "btModificarDatosPorLosMíos_Click"
    Private Sub btModificarDatosPorLosMíos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModificarDatosPorLosMíos.Click

        ' Sends the current text of the local boxes, including any user edits, to the general row
        ' selected by m_IdClienteGeneral. Replace doubles each single quote so an apostrophe stays
        ' inside its SQL string literal. The local row and its G columns are left as they were.
        EnviaSQL("UPDATE CLIENTES SET NombreCliente='" & Replace(txtNombreCliente.Text, "'", "''") & "', NombreComercial='" & Replace(txtNombreComercial.Text, "'", "''") & "', " &
                 "Nif='" & Replace(txtNif.Text, "'", "''") & "', Direccion='" & Replace(txtDireccion.Text, "'", "''") & "', CodigoPostal='" & Replace(txtCodigoPostal.Text, "'", "''") & "', " &
                 "Localidad='" & Replace(txtLocalidad.Text, "'", "''") & "', Provincia='" & Replace(txtProvincia.Text, "'", "''") & "', EMail='" & Replace(txtEMail.Text, "'", "''") & "', " &
                 "Web='" & Replace(txtWeb.Text, "'", "''") & "', Observaciones='" & Replace(txtObservaciones.Text, "'", "''") & "' WHERE IdCliente=" & m_IdClienteGeneral, My.Settings.BDDWinCRMGeneral, True, True)
        Me.Close()
    End Sub
#End Region

End Class
