
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=WinCRM.sdf;Provider=Microsoft.SQLSERVER.CE.OLEDB.3.5")>  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=SQLOLEDB;Data Source=(local);Initial Catalog=WinCRM;Integrated Security=SSPI")>  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property IdTecnico() As Integer
            Get
                Return CType(Me("IdTecnico"),Integer)
            End Get
            Set
                Me("IdTecnico") = value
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
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property PrioridadPorDefecto() As String
            Get
                Return CType(Me("PrioridadPorDefecto"),String)
            End Get
            Set
                Me("PrioridadPorDefecto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Consulta")>  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property AnchoColumna1() As Integer
            Get
                Return CType(Me("AnchoColumna1"),Integer)
            End Get
            Set
                Me("AnchoColumna1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("120")>  _
        Public Property AnchoColumna2() As Integer
            Get
                Return CType(Me("AnchoColumna2"),Integer)
            End Get
            Set
                Me("AnchoColumna2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("180")>  _
        Public Property AnchoColumna3() As Integer
            Get
                Return CType(Me("AnchoColumna3"),Integer)
            End Get
            Set
                Me("AnchoColumna3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("110")>  _
        Public Property AnchoColumna4() As Integer
            Get
                Return CType(Me("AnchoColumna4"),Integer)
            End Get
            Set
                Me("AnchoColumna4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("400")>  _
        Public Property AnchoColumna5() As Integer
            Get
                Return CType(Me("AnchoColumna5"),Integer)
            End Get
            Set
                Me("AnchoColumna5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("150")>  _
        Public Property AnchoColumna6() As Integer
            Get
                Return CType(Me("AnchoColumna6"),Integer)
            End Get
            Set
                Me("AnchoColumna6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PosicionColumnasTareasIncompletas() As String
            Get
                Return CType(Me("PosicionColumnasTareasIncompletas"),String)
            End Get
            Set
                Me("PosicionColumnasTareasIncompletas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ModoOrdenacionColumna() As Integer
            Get
                Return CType(Me("ModoOrdenacionColumna"),Integer)
            End Get
            Set
                Me("ModoOrdenacionColumna") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property IndexColumnaOrdenada() As Integer
            Get
                Return CType(Me("IndexColumnaOrdenada"),Integer)
            End Get
            Set
                Me("IndexColumnaOrdenada") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CodigoTecnicoAvisoServicio() As String
            Get
                Return CType(Me("CodigoTecnicoAvisoServicio"),String)
            End Get
            Set
                Me("CodigoTecnicoAvisoServicio") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CodigoTecnicoDestinoServicio() As String
            Get
                Return CType(Me("CodigoTecnicoDestinoServicio"),String)
            End Get
            Set
                Me("CodigoTecnicoDestinoServicio") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>  _
        Public Property ServidorCorreoServicio() As String
            Get
                Return CType(Me("ServidorCorreoServicio"),String)
            End Get
            Set
                Me("ServidorCorreoServicio") = value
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
        Friend ReadOnly Property Settings() As Global.winSAT.My.MySettings
            Get
                Return Global.winSAT.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
