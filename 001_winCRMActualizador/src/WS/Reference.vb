' A WCF client proxy that turns each remote SOAP operation into an ordinary method call. The
' interface ws_gestionContrasenasSoap declares the operations and their SOAP actions. The class
' ws_gestionContrasenasSoapClient inherits ClientBase, which builds one channel from that contract
' and an endpoint, and each of its methods passes its arguments unchanged to that channel and
' returns the reply as is. Control goes from the caller to the client method, then to Channel and
' a SOAP request to the service, and a result or fault comes back the same way. The only state is
' that channel: it opens on first use and, once faulted, leaves the client unusable, so a new
' client must be built.
Option Strict On
Option Explicit On


Namespace WS
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these pass-through members, so stepping
    ''' from calling code goes straight into the framework. GeneratedCode marks the type as tool
    ''' output, and code analysis tools use that mark to skip it. Edits made by hand here are lost
    ''' whenever the proxy is generated again.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ws_gestionContrasenasSoapClient
        Inherits System.ServiceModel.ClientBase(Of WS.ws_gestionContrasenasSoap)
        Implements WS.ws_gestionContrasenasSoap
        
        ''' <summary>
        ''' Uses the only endpoint in configuration whose contract is WS.ws_gestionContrasenasSoap.
        ''' ClientBase fails if there is no such endpoint or more than one, so adding a second
        ''' endpoint for this contract breaks every caller of this constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element whose name equals endpointConfigurationName and takes its
        ''' binding, address and contract from configuration. A name that matches no element makes
        ''' construction fail.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviours of the named endpoint but replaces its address with
        ''' remoteAddress, which must be an absolute URI. This lets one configured endpoint be
        ''' pointed at different servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the String overload, but an EndpointAddress can also carry an identity and
        ''' headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client without reading configuration, so the binding and address come
        ''' entirely from code and the contract's ConfigurationName plays no part.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Like every method in this class, it passes its arguments in the same order to the
        ''' channel and blocks until the reply arrives. The channel serializes them with
        ''' XmlSerializer. mimporte goes out as xs:double in invariant culture, so 12.5 travels as
        ''' "12.5" even on a machine whose locale writes "12,5". A fault from the service arrives as
        ''' an exception, not as a return value.
        ''' </summary>
        Public Function nuevoUsuarioPasarelaPago(ByVal Nombre As String, ByVal email As String, ByVal mimporte As Double) As String Implements WS.ws_gestionContrasenasSoap.nuevoUsuarioPasarelaPago
            Return MyBase.Channel.nuevoUsuarioPasarelaPago(Nombre, email, mimporte)
        End Function
        
        ''' <summary>
        ''' XmlSerializer writes fechaInst as xs:dateTime, and its Kind sets the offset: a Utc value
        ''' ends in Z, a Local value carries the machine's offset, and an Unspecified value has
        ''' none. The eight parameters are positional, so swapping two String arguments at a call
        ''' site still compiles but sends each value under the wrong element name.
        ''' </summary>
        Public Function licenciaActivadaPrograma(ByVal codigoLicencias As String, ByVal fechaInst As Date, ByVal Nombre As String, ByVal email As String, ByVal empresa As String, ByVal telefono As String, ByVal cod As String, ByVal codEncriptado As String) As Boolean Implements WS.ws_gestionContrasenasSoap.licenciaActivadaPrograma
            Return MyBase.Channel.licenciaActivadaPrograma(codigoLicencias, fechaInst, Nombre, email, empresa, telefono, cod, codEncriptado)
        End Function
        
        ''' <summary>
        ''' The answer comes back as a raw String rather than a Boolean, so the caller decides what
        ''' its content means.
        ''' </summary>
        Public Function comprobarAutorizado(ByVal mcodigoLicencia As String) As String Implements WS.ws_gestionContrasenasSoap.comprobarAutorizado
            Return MyBase.Channel.comprobarAutorizado(mcodigoLicencia)
        End Function
        
        ''' <summary>
        ''' The Integer is read from the reply as xs:int. Reply text that does not parse as a 32-bit
        ''' integer makes the call throw during deserialization instead of returning a value.
        ''' </summary>
        Public Function obtenerIdEmpresa(ByVal mcodigoLicencia As String) As Integer Implements WS.ws_gestionContrasenasSoap.obtenerIdEmpresa
            Return MyBase.Channel.obtenerIdEmpresa(mcodigoLicencia)
        End Function
        
        ''' <summary>
        ''' The three Strings map by position to the service's message, destination and notification
        ''' elements, so their order at the call site matters.
        ''' </summary>
        Public Function enviarEmailLicencia(ByVal Mensaje As String, ByVal EMailDestino As String, ByVal EMailTecnicoDeAviso As String) As Boolean Implements WS.ws_gestionContrasenasSoap.enviarEmailLicencia
            Return MyBase.Channel.enviarEmailLicencia(Mensaje, EMailDestino, EMailTecnicoDeAviso)
        End Function
        
        ''' <summary>
        ''' EmpresaMD5 is passed through untouched; no hashing or encoding happens on this side.
        ''' </summary>
        Public Function asignarLicenciaAMonopuestosBellanor(ByVal Licencia As String, ByVal EmpresaMD5 As String) As Boolean Implements WS.ws_gestionContrasenasSoap.asignarLicenciaAMonopuestosBellanor
            Return MyBase.Channel.asignarLicenciaAMonopuestosBellanor(Licencia, EmpresaMD5)
        End Function
        
        Public Function LicenciaMultipuesto(ByVal Licencia As String) As Boolean Implements WS.ws_gestionContrasenasSoap.LicenciaMultipuesto
            Return MyBase.Channel.LicenciaMultipuesto(Licencia)
        End Function
        
        Public Function LicenciaLibre(ByVal Licencia As String) As Boolean Implements WS.ws_gestionContrasenasSoap.LicenciaLibre
            Return MyBase.Channel.LicenciaLibre(Licencia)
        End Function
        
        ''' <summary>
        ''' The DataSet is rebuilt from the XML reply, schema included, through its IXmlSerializable
        ''' support. It is therefore a new local object, and changes made to it are not sent back to
        ''' the service.
        ''' </summary>
        Public Function DevolverImagenesBanner(ByVal Licencia As String) As System.Data.DataSet Implements WS.ws_gestionContrasenasSoap.DevolverImagenesBanner
            Return MyBase.Channel.DevolverImagenesBanner(Licencia)
        End Function
        
        Public Function SoyPremium(ByVal mcodigoLicencia As String) As Boolean Implements WS.ws_gestionContrasenasSoap.SoyPremium
            Return MyBase.Channel.SoyPremium(mcodigoLicencia)
        End Function
        
        Public Function SoyPremiumLogin(ByVal mLogin As String, ByVal mContrasena As String) As Boolean Implements WS.ws_gestionContrasenasSoap.SoyPremiumLogin
            Return MyBase.Channel.SoyPremiumLogin(mLogin, mContrasena)
        End Function
        
        ''' <summary>
        ''' ExisteLogin, SoyPremiumLogin, obtenerDatosLogin and ObtenerMiVersion share this login
        ''' and password signature. Each is its own round trip, so checking two of them costs two
        ''' requests.
        ''' </summary>
        Public Function ExisteLogin(ByVal mLogin As String, ByVal mContrasena As String) As Boolean Implements WS.ws_gestionContrasenasSoap.ExisteLogin
            Return MyBase.Channel.ExisteLogin(mLogin, mContrasena)
        End Function
        
        Public Function obtenerDatosLogin(ByVal mLogin As String, ByVal mContrasena As String) As System.Data.DataSet Implements WS.ws_gestionContrasenasSoap.obtenerDatosLogin
            Return MyBase.Channel.obtenerDatosLogin(mLogin, mContrasena)
        End Function
        
        Public Function obtenerNombreEmpresa(ByVal mIdEmpresa As Integer) As String Implements WS.ws_gestionContrasenasSoap.obtenerNombreEmpresa
            Return MyBase.Channel.obtenerNombreEmpresa(mIdEmpresa)
        End Function
        
        ''' <summary>
        ''' A Sub is still request-reply here, because its contract does not set IsOneWay. The call
        ''' waits for the service's empty reply, and a service fault is raised as an exception.
        ''' </summary>
        Public Sub actualizarEmpresaLicencia(ByVal mNombreEmpresa As String, ByVal mIdLicencia As Integer) Implements WS.ws_gestionContrasenasSoap.actualizarEmpresaLicencia
            MyBase.Channel.actualizarEmpresaLicencia(mNombreEmpresa, mIdLicencia)
        End Sub
        
        ''' <summary>
        ''' Reading the count here and then calling sumarCRMInstalado are two separate requests.
        ''' Nothing on this side ties them together, so another client may change the count in
        ''' between.
        ''' </summary>
        Public Function numeroCRMInstalados(ByVal mCodigoLicencia As String) As Integer Implements WS.ws_gestionContrasenasSoap.numeroCRMInstalados
            Return MyBase.Channel.numeroCRMInstalados(mCodigoLicencia)
        End Function
        
        Public Sub sumarCRMInstalado(ByVal mCodigoLicencia As String) Implements WS.ws_gestionContrasenasSoap.sumarCRMInstalado
            MyBase.Channel.sumarCRMInstalado(mCodigoLicencia)
        End Sub
        
        Public Sub actualizarCadenaConexion(ByVal mCodigoLicencia As String, ByVal mNuevaCadenaConexion As String) Implements WS.ws_gestionContrasenasSoap.actualizarCadenaConexion
            MyBase.Channel.actualizarCadenaConexion(mCodigoLicencia, mNuevaCadenaConexion)
        End Sub
        
        ''' <summary>
        ''' Unlike actualizarCadenaConexion, which is keyed by license code, this lookup takes
        ''' mIdEmpresaEncriptado. A value from obtenerIdEmpresa has to be put into that form by the
        ''' caller first, because nothing here converts it.
        ''' </summary>
        Public Function obtenerCadenaConexion(ByVal mIdEmpresaEncriptado As String) As String Implements WS.ws_gestionContrasenasSoap.obtenerCadenaConexion
            Return MyBase.Channel.obtenerCadenaConexion(mIdEmpresaEncriptado)
        End Function
        
        ''' <summary>
        ''' A parameterless operation still sends a full request whose body holds only the operation
        ''' element, so it costs a round trip like any other.
        ''' </summary>
        Public Function CadenaConexionNube() As String Implements WS.ws_gestionContrasenasSoap.CadenaConexionNube
            Return MyBase.Channel.CadenaConexionNube
        End Function
        
        Public Function ObtenerMiVersion(ByVal mLogin As String, ByVal mContrasena As String) As String Implements WS.ws_gestionContrasenasSoap.ObtenerMiVersion
            Return MyBase.Channel.ObtenerMiVersion(mLogin, mContrasena)
        End Function
        
        ''' <summary>
        ''' This request-reply Sub sends four positional arguments: the license code, an Integer id
        ''' and then the login pair. A fault arrives as an exception, because the method has no
        ''' return value that could report one.
        ''' </summary>
        Public Sub AsignarTecnicoALicencia(ByVal mcodigoLicencia As String, ByVal mIdTecnico As Integer, ByVal mLogin As String, ByVal mPassword As String) Implements WS.ws_gestionContrasenasSoap.AsignarTecnicoALicencia
            MyBase.Channel.AsignarTecnicoALicencia(mcodigoLicencia, mIdTecnico, mLogin, mPassword)
        End Sub
        
        Public Function LimiteDeClientesParaVersionGratuita() As Integer Implements WS.ws_gestionContrasenasSoap.LimiteDeClientesParaVersionGratuita
            Return MyBase.Channel.LimiteDeClientesParaVersionGratuita
        End Function
        
        ''' <summary>
        ''' LimiteDeClientesParaVersionGratuita takes no key, while this method needs mIdEmpresa. An
        ''' id obtained through obtenerIdEmpresa fits this parameter directly, since both are
        ''' Integer.
        ''' </summary>
        Public Function LimiteDeClientesEmpresa(ByVal mIdEmpresa As Integer) As Integer Implements WS.ws_gestionContrasenasSoap.LimiteDeClientesEmpresa
            Return MyBase.Channel.LimiteDeClientesEmpresa(mIdEmpresa)
        End Function
        
        Public Function ObtenerParametrizacionPorDefecto() As System.Data.DataSet Implements WS.ws_gestionContrasenasSoap.ObtenerParametrizacionPorDefecto
            Return MyBase.Channel.ObtenerParametrizacionPorDefecto
        End Function
        
        ''' <summary>
        ''' The Boolean comes straight from the service's reply; what it means and which version
        ''' strings are accepted are decided on the service side.
        ''' </summary>
        Public Function actualizarSioNo(ByVal miVersion As String, ByVal miLicencia As String) As Boolean Implements WS.ws_gestionContrasenasSoap.actualizarSioNo
            Return MyBase.Channel.actualizarSioNo(miVersion, miLicencia)
        End Function
        
        Public Function VersionAInstalar(ByVal miVersion As String) As String Implements WS.ws_gestionContrasenasSoap.VersionAInstalar
            Return MyBase.Channel.VersionAInstalar(miVersion)
        End Function
        
        Public Function VersionActual() As String Implements WS.ws_gestionContrasenasSoap.VersionActual
            Return MyBase.Channel.VersionActual
        End Function
        
        Public Function GetIPAddress() As String Implements WS.ws_gestionContrasenasSoap.GetIPAddress
            Return MyBase.Channel.GetIPAddress
        End Function
    End Class
    
    ''' <summary>
    ''' ConfigurationName is the string that an endpoint's contract attribute must match in
    ''' configuration. Renaming this namespace or interface leaves it unchanged, so configuration
    ''' keeps working as long as this string stays the same.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WS.ws_gestionContrasenasSoap")>  _
    Public Interface ws_gestionContrasenasSoap
        
        ''' <summary>
        ''' Each Action is the SOAP action sent with the request, and the service uses it to choose
        ''' the operation, so it must match the service exactly. ReplyAction "*" accepts any action
        ''' on the reply. XmlSerializerFormat with SupportFaults makes messages and declared faults
        ''' use XmlSerializer instead of DataContractSerializer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/nuevoUsuarioPasarelaPago", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function nuevoUsuarioPasarelaPago(ByVal Nombre As String, ByVal email As String, ByVal mimporte As Double) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/licenciaActivadaPrograma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function licenciaActivadaPrograma(ByVal codigoLicencias As String, ByVal fechaInst As Date, ByVal Nombre As String, ByVal email As String, ByVal empresa As String, ByVal telefono As String, ByVal cod As String, ByVal codEncriptado As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/comprobarAutorizado", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function comprobarAutorizado(ByVal mcodigoLicencia As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/obtenerIdEmpresa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function obtenerIdEmpresa(ByVal mcodigoLicencia As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/enviarEmailLicencia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function enviarEmailLicencia(ByVal Mensaje As String, ByVal EMailDestino As String, ByVal EMailTecnicoDeAviso As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/asignarLicenciaAMonopuestosBellanor", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function asignarLicenciaAMonopuestosBellanor(ByVal Licencia As String, ByVal EmpresaMD5 As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/LicenciaMultipuesto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LicenciaMultipuesto(ByVal Licencia As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/LicenciaLibre", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LicenciaLibre(ByVal Licencia As String) As Boolean
        
        ''' <summary>
        ''' The DataSet return type is serialized through IXmlSerializable, so the reply carries its
        ''' own schema and the client needs no separate type definitions for its tables.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/DevolverImagenesBanner", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DevolverImagenesBanner(ByVal Licencia As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SoyPremium", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoyPremium(ByVal mcodigoLicencia As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SoyPremiumLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoyPremiumLogin(ByVal mLogin As String, ByVal mContrasena As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ExisteLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExisteLogin(ByVal mLogin As String, ByVal mContrasena As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/obtenerDatosLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function obtenerDatosLogin(ByVal mLogin As String, ByVal mContrasena As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/obtenerNombreEmpresa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function obtenerNombreEmpresa(ByVal mIdEmpresa As Integer) As String
        
        ''' <summary>
        ''' IsOneWay is not set, so this void operation is still request-reply: the caller blocks
        ''' for an empty reply and can receive faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/actualizarEmpresaLicencia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub actualizarEmpresaLicencia(ByVal mNombreEmpresa As String, ByVal mIdLicencia As Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/numeroCRMInstalados", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function numeroCRMInstalados(ByVal mCodigoLicencia As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/sumarCRMInstalado", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub sumarCRMInstalado(ByVal mCodigoLicencia As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/actualizarCadenaConexion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub actualizarCadenaConexion(ByVal mCodigoLicencia As String, ByVal mNuevaCadenaConexion As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/obtenerCadenaConexion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function obtenerCadenaConexion(ByVal mIdEmpresaEncriptado As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CadenaConexionNube", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CadenaConexionNube() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ObtenerMiVersion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ObtenerMiVersion(ByVal mLogin As String, ByVal mContrasena As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AsignarTecnicoALicencia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub AsignarTecnicoALicencia(ByVal mcodigoLicencia As String, ByVal mIdTecnico As Integer, ByVal mLogin As String, ByVal mPassword As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/LimiteDeClientesParaVersionGratuita", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LimiteDeClientesParaVersionGratuita() As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/LimiteDeClientesEmpresa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LimiteDeClientesEmpresa(ByVal mIdEmpresa As Integer) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ObtenerParametrizacionPorDefecto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ObtenerParametrizacionPorDefecto() As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/actualizarSioNo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function actualizarSioNo(ByVal miVersion As String, ByVal miLicencia As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VersionAInstalar", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function VersionAInstalar(ByVal miVersion As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VersionActual", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function VersionActual() As String
        
        ''' <summary>
        ''' GetIPAddress takes no input, so the service forms its answer from its own view of the
        ''' request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetIPAddress", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetIPAddress() As String
    End Interface
End Namespace
