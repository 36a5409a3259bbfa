''' <summary>
''' A form that shows one customer contact from the local database beside the matching contact in
''' the general database, so the user can settle a conflict between them. The constructor stores
''' both key pairs. The Load handler reads both rows, fills paired text boxes and marks local fields
''' in crimson where they differ. One button closes without writing anything. The other overwrites
''' the central row with the current local text.
''' </summary>
Public Class ResolucionConflictoContacto

    Private m_IdClientelocal As Integer
    Private m_LineaLocal As Integer
    Private m_IdClienteGeneral As Integer
    Private m_LineaGeneral As Integer

    Public Sub New(IdCliLocal As Integer, LineaLocal As Integer, idClienteGeneral As Integer, LineaGeneral As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        ' These keys are kept so that Load and the update button can find both rows again.
        m_IdClientelocal = IdCliLocal
        m_LineaLocal = LineaLocal
        m_IdClienteGeneral = idClienteGeneral
        m_LineaGeneral = LineaGeneral
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ResolucionConflictoContacto_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim drBDDCentral As DataRow
        Dim strSqlg As String
        Dim drBDDLocal As DataRow
        Dim strSql As String

        strSqlg = "SELECT * FROM ContactosClientes WHERE IdCliente=" & m_IdClienteGeneral & " AND Linea='" & m_LineaGeneral & "'"
        ' Each key pair must match a row, because Rows(0) throws on an empty result.
        drBDDCentral = SelectSQL(strSqlg, My.Settings.BDDWinCRMGeneral).Tables(0).Rows(0)
        strSql = "SELECT * FROM ContactosClientes WHERE IdCliente=" & m_IdClientelocal & " AND Linea='" & m_LineaLocal & "'"
        drBDDLocal = SelectSQL(strSql, My.Settings.BDD).Tables(0).Rows(0)

        txtPersonaL.Text = CadenaSiNull(drBDDLocal("Persona"))
        txtPersonaC.Text = CadenaSiNull(drBDDCentral("Persona"))
        ' The highlight compares the central value with the local PersonaG column, not with the
        ' Persona shown beside it. For example, central 'Ana' and PersonaG 'Ana' leave the box
        ' uncoloured even when the local Persona is 'Ana M.'. The other three fields follow the
        ' same pattern.
        If CadenaSiNull(drBDDCentral("Persona")) <> CadenaSiNull(drBDDLocal("PersonaG")) Then
            txtPersonaL.ForeColor = Color.Crimson
        End If

        txtCargoL.Text = CadenaSiNull(drBDDLocal("Cargo"))
        txtCargoC.Text = CadenaSiNull(drBDDCentral("Cargo"))
        If CadenaSiNull(drBDDCentral("Cargo")) <> CadenaSiNull(drBDDLocal("CargoG")) Then
            txtCargoL.ForeColor = Color.Crimson
        End If

        txtTelefonoL.Text = CadenaSiNull(drBDDLocal("Telefono"))
        txtTelefonoC.Text = CadenaSiNull(drBDDCentral("Telefono"))
        If CadenaSiNull(drBDDCentral("Telefono")) <> CadenaSiNull(drBDDLocal("TelefonoG")) Then
            txtTelefonoL.ForeColor = Color.Crimson
        End If

        txtEMailL.Text = CadenaSiNull(drBDDLocal("Email"))
        txtEMailC.Text = CadenaSiNull(drBDDCentral("Email"))
        If CadenaSiNull(drBDDCentral("Email")) <> CadenaSiNull(drBDDLocal("EmailG")) Then
            txtEMailL.ForeColor = Color.Crimson
        End If
    End Sub

    Private Sub btNoModificarDatosGeneral_Click(sender As System.Object, e As System.EventArgs) Handles btNoModificarDatosGeneral.Click
        'No hacemos nada. Se termina la resolución de conflictos.
        Me.Close()

    End Sub


    ''' <summary>
    ''' The update writes whatever is in the local text boxes, including any edits typed there.
    ''' Apostrophes are doubled so that the SQL literals stay well formed.
    ''' </summary>
    Private Sub btModificarDatosPorLosMíos_Click(sender As System.Object, e As System.EventArgs) Handles btModificarDatosPorLosMíos.Click
        'En la BDD central, ponemos los datos que quedan en la BDD local. Es decir, machacamos con los datos que se ven en el form.
        EnviaSQL("UPDATE ContactosClientes SET Persona='" & txtPersonaL.Text.Replace("'", "''") & "', Cargo='" & txtCargoL.Text.Replace("'", "''") _
          & "', Telefono='" & txtTelefonoL.Text.Replace("'", "''") _
          & "', Email='" & txtEMailL.Text.Replace("'", "''") &
          "' WHERE IdCliente='" & m_IdClienteGeneral & "' AND Linea='" & m_LineaGeneral & "'", My.Settings.BDDWinCRMGeneral, True, True)
        ' The form closes only after EnviaSQL returns.
        Me.Close()

    End Sub


End Class
