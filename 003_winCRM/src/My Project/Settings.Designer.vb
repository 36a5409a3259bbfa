Namespace My

    ''' <summary>
    ''' The settings of winCRM (Settings.settings). User-scoped entries are written by the program
    ''' and kept per user with My.Settings.Save.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Tecnico() As String
            Get
                Return CType(Me("Tecnico"),String)
            End Get
            Set
                Me("Tecnico") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDD() As String
            Get
                Return CType(Me("BDD"),String)
            End Get
            Set
                Me("BDD") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDDWinCRMGeneral() As String
            Get
                Return CType(Me("BDDWinCRMGeneral"),String)
            End Get
            Set
                Me("BDDWinCRMGeneral") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property EstadoConexion() As Integer
            Get
                Return CType(Me("EstadoConexion"),Integer)
            End Get
            Set
                Me("EstadoConexion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property IdDepartamento() As Integer
            Get
                Return CType(Me("IdDepartamento"),Integer)
            End Get
            Set
                Me("IdDepartamento") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TareaPorDefecto() As String
            Get
                Return CType(Me("TareaPorDefecto"),String)
            End Get
            Set
                Me("TareaPorDefecto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PlanificacionTareaPorDefecto() As String
            Get
                Return CType(Me("PlanificacionTareaPorDefecto"),String)
            End Get
            Set
                Me("PlanificacionTareaPorDefecto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DiasImportacion() As Integer
            Get
                Return CType(Me("DiasImportacion"),Integer)
            End Get
            Set
                Me("DiasImportacion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UtilizarTecnicoAsignado() As Boolean
            Get
                Return CType(Me("UtilizarTecnicoAsignado"),Boolean)
            End Get
            Set
                Me("UtilizarTecnicoAsignado") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CodigoLicenciaCompra() As String
            Get
                Return CType(Me("CodigoLicenciaCompra"),String)
            End Get
            Set
                Me("CodigoLicenciaCompra") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CodigoEncriptado() As String
            Get
                Return CType(Me("CodigoEncriptado"),String)
            End Get
            Set
                Me("CodigoEncriptado") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CodigoLicencia() As String
            Get
                Return CType(Me("CodigoLicencia"),String)
            End Get
            Set
                Me("CodigoLicencia") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FechaInstalacion() As Date
            Get
                Return CType(Me("FechaInstalacion"),Date)
            End Get
            Set
                Me("FechaInstalacion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Nombre() As String
            Get
                Return CType(Me("Nombre"),String)
            End Get
            Set
                Me("Nombre") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Email() As String
            Get
                Return CType(Me("Email"),String)
            End Get
            Set
                Me("Email") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Empresa() As String
            Get
                Return CType(Me("Empresa"),String)
            End Get
            Set
                Me("Empresa") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Telefono() As String
            Get
                Return CType(Me("Telefono"),String)
            End Get
            Set
                Me("Telefono") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NumEjecucionesSinInternet() As Integer
            Get
                Return CType(Me("NumEjecucionesSinInternet"),Integer)
            End Get
            Set
                Me("NumEjecucionesSinInternet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property VersionDemo() As Boolean
            Get
                Return CType(Me("VersionDemo"),Boolean)
            End Get
            Set
                Me("VersionDemo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSRuta() As String
            Get
                Return CType(Me("CSRuta"),String)
            End Get
            Set
                Me("CSRuta") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CSDirectorioFechaActual() As Boolean
            Get
                Return CType(Me("CSDirectorioFechaActual"),Boolean)
            End Get
            Set
                Me("CSDirectorioFechaActual") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDDEurowin() As String
            Get
                Return CType(Me("BDDEurowin"),String)
            End Get
            Set
                Me("BDDEurowin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDDEurowin2() As String
            Get
                Return CType(Me("BDDEurowin2"),String)
            End Get
            Set
                Me("BDDEurowin2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDDEurowinVisitas1() As String
            Get
                Return CType(Me("BDDEurowinVisitas1"),String)
            End Get
            Set
                Me("BDDEurowinVisitas1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BDDEurowinVisitas2() As String
            Get
                Return CType(Me("BDDEurowinVisitas2"),String)
            End Get
            Set
                Me("BDDEurowinVisitas2") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Origen 1")>  _
        Public ReadOnly Property NombreOrigen1() As String
            Get
                Return CType(Me("NombreOrigen1"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Origen 2")>  _
        Public ReadOnly Property NombreOrigen2() As String
            Get
                Return CType(Me("NombreOrigen2"),String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AnchoColumnasGridAgrupado() As String
            Get
                Return CType(Me("AnchoColumnasGridAgrupado"),String)
            End Get
            Set
                Me("AnchoColumnasGridAgrupado") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AnchoColumnasGridSinAgrupar() As String
            Get
                Return CType(Me("AnchoColumnasGridSinAgrupar"),String)
            End Get
            Set
                Me("AnchoColumnasGridSinAgrupar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1;1")>  _
        Public Property ColumnaOrdenadaGridAgrupado() As String
            Get
                Return CType(Me("ColumnaOrdenadaGridAgrupado"),String)
            End Get
            Set
                Me("ColumnaOrdenadaGridAgrupado") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1;1")>  _
        Public Property ColumnaOrdenadaGridSinAgrupar() As String
            Get
                Return CType(Me("ColumnaOrdenadaGridSinAgrupar"),String)
            End Get
            Set
                Me("ColumnaOrdenadaGridSinAgrupar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TecnicoListadoCobro() As String
            Get
                Return CType(Me("TecnicoListadoCobro"),String)
            End Get
            Set
                Me("TecnicoListadoCobro") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.winCRM.My.MySettings
            Get
                Return Global.winCRM.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
