Imports winCRM

''' <summary>
''' The access control of frmLogin (cmdAceptar) against a technician saved by frmTecnicos, whose
''' password is stored through encriptar.
''' </summary>
<Collection("winCRM formularios")>
Public Class LoginTests

    ' cmdAceptar of a frmLogin that is not shown: its Load would run the start-up and licence first
    Private Shared Function Entrar(ByVal usuario As String, ByVal contraseña As String) As List(Of String)
        Dim login As New frmLogin
        Control(Of TextBox)(login, "txtUsuario").Text = usuario
        Control(Of TextBox)(login, "txtContraseña").Text = contraseña
        Return ContestandoModales(Sub() Invocar(login, "cmdAceptar_Click", Control(Of Control)(login, "cmdAceptar"), EventArgs.Empty))
    End Function

    <Fact>
    Public Sub ContraseñaGuardadaPorTecnicosAbreElProgramaSoloSiCoincide()
        baseDatosUtilizando = NuevaBDCRM()
        Ejecutar(baseDatosUtilizando, "UPDATE Auxiliar SET Valor='1' WHERE Clave='ControlAcceso'")
        TecnicoAdministrador = True
        TodoDeshabilitado = False

        ' frmTecnicos: a new technician with user and password (access control is on)
        Dim tecnicos As New frmTecnicos
        tecnicos.Show()
        Control(Of Button)(tecnicos, "cmdNuevo").PerformClick()
        Control(Of TextBox)(tecnicos, "txtNombre").Text = "Ana Pérez"
        Control(Of TextBox)(tecnicos, "txtEmail").Text = "ana@empresa.example"
        Control(Of TextBox)(tecnicos, "txtUsuarioTecnico").Text = "ana"
        Control(Of TextBox)(tecnicos, "txtContraseñaTecnico").Text = "cl'ave 1"
        Assert.Empty(ContestandoModales(Sub() Control(Of Button)(tecnicos, "cmdGuardar").PerformClick()))
        tecnicos.Close()
        Dim guardada As String = CadenaSiNull(LeeUnCampo("SELECT Contraseña FROM Tecnicos WHERE NombreUsuario='ana'", baseDatosUtilizando, 1))
        Assert.NotEqual("", guardada)
        Assert.DoesNotContain("ave", guardada)

        ' Wrong password, or a user name no technician has and none: a message and no main window
        Dim antes As List(Of frmMain) = Application.OpenForms.OfType(Of frmMain).ToList()
        Assert.Single(Entrar("ana", "cl'ave 2"))
        Assert.Single(Entrar("nadie", ""))
        Assert.Equal(antes.Count, Application.OpenForms.OfType(Of frmMain).Count)

        ' Right password: the main window opens for that technician, by name
        Assert.Empty(Entrar("ana", "cl'ave 1"))
        Assert.Equal("Ana Pérez", Ajustes("Tecnico"))
        Dim principal As frmMain = Application.OpenForms.OfType(Of frmMain).Except(antes).Single()
        principal.Close()
    End Sub

End Class
