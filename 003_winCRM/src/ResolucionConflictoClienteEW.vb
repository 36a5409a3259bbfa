''' <summary>
''' Compares a client's record in the local CRM database with its matching record in an external
''' database, shows both side by side and lets the user overwrite the external copy with the local
''' values. The constructor stores the client id, the external database name and which code slot (1
''' or 2) to use. Load reads the local row, picks the code and origin from that slot, then queries
''' either the CLIENTES or the AGENDA table. The update button reuses the codigo and bbdd fields
''' that Load set, so it depends on Load having completed.
''' </summary>
Public Class ResolucionConflictoClienteEW
    Private m_IdClientelocal As Integer
    Private mBaseDatosEW As String
    ''' <summary>
    ''' A value of 1 selects CodigoClienteERP and BaseDeDatosDeOrigen; any other value selects the
    ''' columns ending in 2.
    ''' </summary>
    Private mcadena1o2 As Integer
    ''' <summary>
    ''' Both are filled in Load and read again by the update click, so they decide which table and
    ''' row the overwrite targets.
    ''' </summary>
    Private codigo, bbdd As String

    Public Sub New(IDCliente As Integer, baseDatosEW As String, cadena1o2 As Integer)

        ' Llamada necesaria para el diseñador
        InitializeComponent()

        m_IdClientelocal = IDCliente
        mBaseDatosEW = baseDatosEW
        mcadena1o2 = cadena1o2
    End Sub

    ''' <summary>
    ''' Doubles single quotes so text can sit inside a SQL string literal, e.g. O'Neil becomes
    ''' O''Neil; every value concatenated into the queries below goes through it.
    ''' </summary>
    Private Function Esc(valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Only the first row of each query is used, so the local client id and the external code must
    ''' both match a row for the form to fill.
    ''' </summary>
    Private Sub ResolucionConflictoClienteEW_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '1. Busco el codigo erp en la bbdd configurada
        Dim rw As DataRow = SelectSQL("SELECT * FROM Clientes WHERE IdCliente=" & m_IdClientelocal, My.Settings.BDD).Tables(0).Rows(0)
        'guardo valores de base de datos
        If mcadena1o2 = 1 Then
            codigo = rw.Item("CodigoClienteERP")
            bbdd = CadenaSiNull(rw.Item("BaseDeDatosDeOrigen"))
        Else
            codigo = rw.Item("CodigoClienteERP2")
            bbdd = CadenaSiNull(rw.Item("BaseDeDatosDeOrigen2"))
        End If

        '2. Llamo a la otra bbdd con el código
        Dim rw2 As DataRow = Nothing
        ' Any origin other than CL is a FICHA in AGENDA, as frmEnviarDatosAEurowin compared it (a
        ' card it created has no origin), and the overwrite below writes it there.
        If bbdd = "CL" Then
            ' The AGENDA branch aliases CP and E_MAIL to CODPOST and EMAIL, so the comparison code
            ' can read the same column names whichever table was queried.
            rw2 = SelectSQLEW("SELECT  NOMBRE, NOMBRE2, CIF, DIRECCION, CODPOST, POBLACION, PROVINCIA, EMAIL, HTTP FROM Clientes WHERE CODIGO='" & Esc(codigo) & "'", mBaseDatosEW, True).Tables(0).Rows(0)
        Else
            rw2 = SelectSQLEW("SELECT NOMBRE, CIF, DIRECCION, CP AS CODPOST, POBLACION, PROVINCIA, E_MAIL AS EMAIL, HTTP FROM AGENDA WHERE FICHA='" & Esc(codigo) & "'", mBaseDatosEW, True).Tables(0).Rows(0)
        End If
        If rw2 IsNot Nothing Then
            'Se muestran los datos del contacto preparados para ver diferencias
            txtNombreCliente1.Text = CadenaSiNull(rw.Item("NombreCliente"))
            txtNombreCliente2.Text = CadenaSiNull(rw2.Item("NOMBRE"))
            If CadenaSiNull(rw.Item("NombreCliente")) <> CadenaSiNull(rw2.Item("NOMBRE")) Then txtNombreCliente1.ForeColor = Drawing.Color.Crimson
            ' Only CLIENTES supplies NOMBRE2, so for AGENDA records the trade-name boxes stay
            ' empty and are not compared.
            If bbdd = "CL" Then
                txtNombreComercial1.Text = CadenaSiNull(rw.Item("NombreComercial"))
                txtNombreComercial2.Text = CadenaSiNull(rw2.Item("NOMBRE2"))
                If CadenaSiNull(rw.Item("NombreComercial")) <> CadenaSiNull(rw2.Item("NOMBRE2")) Then txtNombreComercial1.ForeColor = Drawing.Color.Crimson
            End If
            txtNif1.Text = CadenaSiNull(rw.Item("Nif"))
            txtNif2.Text = CadenaSiNull(rw2.Item("CIF"))
            If CadenaSiNull(rw.Item("Nif")) <> CadenaSiNull(rw2.Item("CIF")) Then txtNif1.ForeColor = Drawing.Color.Crimson
            txtDireccion1.Text = CadenaSiNull(rw.Item("Direccion"))
            ' DataRow lookup by column name falls back to a case-insensitive match, so "Direccion"
            ' finds the DIRECCION column returned by either query.
            txtDireccion2.Text = CadenaSiNull(rw2.Item("Direccion"))
            If CadenaSiNull(rw2.Item("Direccion")) <> CadenaSiNull(rw.Item("Direccion")) Then txtDireccion1.ForeColor = Drawing.Color.Crimson
            txtCodigoPostal1.Text = CadenaSiNull(rw.Item("CodigoPostal"))
            txtCodigoPostal2.Text = CadenaSiNull(rw2.Item("CODPOST"))
            If CadenaSiNull(rw2.Item("CODPOST")) <> CadenaSiNull(rw.Item("CodigoPostal")) Then txtCodigoPostal1.ForeColor = Drawing.Color.Crimson
            txtLocalidad1.Text = CadenaSiNull(rw.Item("Localidad"))
            txtLocalidad2.Text = CadenaSiNull(rw2.Item("POBLACION"))
            If CadenaSiNull(rw2.Item("POBLACION")) <> CadenaSiNull(rw.Item("Localidad")) Then txtLocalidad1.ForeColor = Drawing.Color.Crimson
            txtProvincia1.Text = CadenaSiNull(rw.Item("Provincia"))
            txtProvincia2.Text = CadenaSiNull(rw2.Item("Provincia"))
            If CadenaSiNull(rw2.Item("Provincia")) <> CadenaSiNull(rw.Item("Provincia")) Then txtProvincia1.ForeColor = Drawing.Color.Crimson
            txtEMail1.Text = CadenaSiNull(rw.Item("Email"))
            txtEMail2.Text = CadenaSiNull(rw2.Item("Email"))
            If CadenaSiNull(rw2.Item("Email")) <> CadenaSiNull(rw.Item("Email")) Then txtEMail1.ForeColor = Drawing.Color.Crimson
            txtWeb1.Text = CadenaSiNull(rw.Item("Web"))
            txtWeb2.Text = CadenaSiNull(rw2.Item("HTTP"))
            If CadenaSiNull(rw2.Item("HTTP")) <> CadenaSiNull(rw.Item("Web")) Then txtWeb1.ForeColor = Drawing.Color.Crimson
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing anything to either database.
    ''' </summary>
    Private Sub btNoModificarDatosGeneral_Click(sender As System.Object, e As System.EventArgs) Handles btNoModificarDatosGeneral.Click
        Me.Close()              'sin modificar los datos
    End Sub

    Private Sub btModificarDatosPorLosMíos_Click(sender As System.Object, e As System.EventArgs) Handles btModificarDatosPorLosMíos.Click
        'hay que modificar los datos de la bbdd de Eurowin por los míos
        If bbdd = "CL" Then EnviaSQLEW("UPDATE CLIENTES SET NOMBRE='" & Esc(txtNombreCliente1.Text) & "', NOMBRE2='" & Esc(txtNombreComercial1.Text) & "', CIF='" & Esc(txtNif1.Text) & "', Direccion='" & Esc(txtDireccion1.Text) & "', CODPOST='" & Esc(txtCodigoPostal1.Text) & "', POBLACION='" & Esc(txtLocalidad1.Text) & "', Provincia='" & Esc(txtProvincia1.Text) & "', EMail='" & Esc(txtEMail1.Text) & "', HTTP='" & Esc(txtWeb1.Text) & "' WHERE CODIGO='" & Esc(codigo) & "'", mBaseDatosEW, True) _
        Else EnviaSQLEW("UPDATE AGENDA SET NOMBRE='" & Esc(txtNombreCliente1.Text) & "',  CIF='" & Esc(txtNif1.Text) & "', Direccion='" & Esc(txtDireccion1.Text) & "', CP='" & Esc(txtCodigoPostal1.Text) & "', POBLACION='" & Esc(txtLocalidad1.Text) & "', Provincia='" & Esc(txtProvincia1.Text) & "', E_Mail='" & Esc(txtEMail1.Text) & "', HTTP='" & Esc(txtWeb1.Text) & "' WHERE FICHA='" & Esc(codigo) & "'", mBaseDatosEW, True)
        ' The form closes right after the statement is sent, and the result of EnviaSQLEW is not
        ' checked.
        Me.Close()
    End Sub
End Class
