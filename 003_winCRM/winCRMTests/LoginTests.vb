Imports System.Reflection
Imports winCRM

''' <summary>
''' The access control of frmLogin (cmdAceptar) against a technician saved by frmTecnicos, whose
''' password is stored through encriptar; and the module rules those jobs rest on.
''' </summary>
<Collection("winCRM formularios")>
Public Class LoginTests

    ' cmdAceptar of a frmLogin that is not shown: its Load would run the start-up and licence first
    Private Shared Function Entrar(ByVal usuario As String, ByVal contraseña As String) As List(Of String)
        Dim login As New frmLogin
        Control(Of TextBox)(login, "txtUsuario").Text = usuario
        Control(Of TextBox)(login, "txtContraseña").Text = contraseña
        Dim manejador As MethodInfo = GetType(frmLogin).GetMethod("cmdAceptar_Click", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return ContestandoModales(Sub() manejador.Invoke(login, {Control(Of Control)(login, "cmdAceptar"), EventArgs.Empty}))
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

        ' Wrong password: a message and no main window
        Dim antes As List(Of frmMain) = Application.OpenForms.OfType(Of frmMain).ToList()
        Assert.Single(Entrar("ana", "cl'ave 2"))
        Assert.Equal(antes.Count, Application.OpenForms.OfType(Of frmMain).Count)

        ' Right password: the main window opens for that technician
        Assert.Empty(Entrar("ana", "cl'ave 1"))
        Assert.Equal("ana", Ajustes("Tecnico"))
        Dim principal As frmMain = Application.OpenForms.OfType(Of frmMain).Except(antes).Single()
        principal.Close()
    End Sub

    <Fact>
    Public Sub ReglasDelModuloEnLasQueDescansanLosTrabajos()
        Dim cadena As String = NuevaBDCRM()
        ' frmTareas offline: the first task takes MAX(IdTarea)+1 on an empty table
        Dim idTarea As Integer = LeeUnCampo("SELECT MAX(IdTarea) FROM Tareas", cadena, 1) + 1
        Assert.Equal(1, idTarea)
        ' frmLogin: an unknown user reads as "" (no stored password)
        Assert.True(LeeUnCampo("SELECT Contraseña FROM Tecnicos WHERE NombreUsuario='nadie'", cadena, 1) = "")
        ' Money sums keep their decimals; a bit read as True counts as -1 (frmCalendario)
        Assert.Equal(12.5, CeroSiNull(12.5D))
        Assert.Equal(-1.0, CeroSiNull(True))
        ' The licence service's refusal (no text, or text not made by encriptar) never decrypts to "1"
        Assert.Equal("", desencriptar(""))
        Assert.Equal("", desencriptar("no cifrado"))
    End Sub

End Class
