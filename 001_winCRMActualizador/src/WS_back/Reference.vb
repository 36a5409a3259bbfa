' A second WCF client proxy, in namespace WS_back, with the same design but fewer operations. The
' interface declares each operation and its SOAP action. The client class inherits ClientBase and
' forwards every call unchanged to the one channel that ClientBase builds from the contract and an
' endpoint. Arguments become an XmlSerializer SOAP request and the caller blocks for the reply,
' which returns as a value or, on a fault, as an exception. The channel opens on first use and,
' once faulted, leaves the client unusable, so a new client must be built.
Option Strict On
Option Explicit On


Namespace WS_back
    
    ''' <summary>
    ''' The class has the same name as WS.ws_gestionContrasenasSoapClient, so code that imports both
    ''' namespaces must say which one it means. The two classes share no channel or state.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ws_gestionContrasenasSoapClient
        Inherits System.ServiceModel.ClientBase(Of WS_back.ws_gestionContrasenasSoap)
        Implements WS_back.ws_gestionContrasenasSoap
        
        ''' <summary>
        ''' Needs exactly one endpoint whose contract is WS_back.ws_gestionContrasenasSoap.
        ''' Endpoints declared for the WS contract do not count, and zero or several matches make
        ''' ClientBase fail.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses an endpoint by its name in configuration. A name that matches no endpoint
        ''' element makes construction fail.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding but sends calls to remoteAddress, which must be an
        ''' absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' An EndpointAddress can also carry an identity and headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client without reading configuration, so ConfigurationName is not used on
        ''' this path.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Forwards the arguments by position to the channel and blocks for the reply. The Double
        ''' goes out in invariant culture, so 12.5 is sent as "12.5" whatever the local decimal
        ''' separator is.
        ''' </summary>
        Public Function nuevoUsuarioPasarelaPago(ByVal Nombre As String, ByVal email As String, ByVal mimporte As Double) As String Implements WS_back.ws_gestionContrasenasSoap.nuevoUsuarioPasarelaPago
            Return MyBase.Channel.nuevoUsuarioPasarelaPago(Nombre, email, mimporte)
        End Function
        
        ''' <summary>
        ''' fechaInst is written as xs:dateTime, with an offset that follows its Kind: Z for Utc,
        ''' the machine's offset for Local, and none for Unspecified. The String arguments are
        ''' positional, so reordering them compiles but sends wrong values.
        ''' </summary>
        Public Function licenciaActivadaPrograma(ByVal codigoLicencias As String, ByVal fechaInst As Date, ByVal Nombre As String, ByVal email As String, ByVal empresa As String, ByVal telefono As String, ByVal cod As String, ByVal codEncriptado As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.licenciaActivadaPrograma
            Return MyBase.Channel.licenciaActivadaPrograma(codigoLicencias, fechaInst, Nombre, email, empresa, telefono, cod, codEncriptado)
        End Function
        
        Public Function comprobarAutorizado(ByVal mcodigoLicencia As String) As String Implements WS_back.ws_gestionContrasenasSoap.comprobarAutorizado
            Return MyBase.Channel.comprobarAutorizado(mcodigoLicencia)
        End Function
        
        ''' <summary>
        ''' Reply text that is not a valid xs:int makes deserialization throw, so the caller gets an
        ''' exception rather than a default value.
        ''' </summary>
        Public Function obtenerIdEmpresa(ByVal mcodigoLicencia As String) As Integer Implements WS_back.ws_gestionContrasenasSoap.obtenerIdEmpresa
            Return MyBase.Channel.obtenerIdEmpresa(mcodigoLicencia)
        End Function
        
        Public Function enviarEmailLicencia(ByVal Mensaje As String, ByVal EMailDestino As String, ByVal EMailTecnicoDeAviso As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.enviarEmailLicencia
            Return MyBase.Channel.enviarEmailLicencia(Mensaje, EMailDestino, EMailTecnicoDeAviso)
        End Function
        
        ''' <summary>
        ''' EmpresaMD5 is forwarded as given; this side performs no hashing or encoding.
        ''' </summary>
        Public Function asignarLicenciaAMonopuestosBellanor(ByVal Licencia As String, ByVal EmpresaMD5 As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.asignarLicenciaAMonopuestosBellanor
            Return MyBase.Channel.asignarLicenciaAMonopuestosBellanor(Licencia, EmpresaMD5)
        End Function
        
        Public Function LicenciaMultipuesto(ByVal Licencia As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.LicenciaMultipuesto
            Return MyBase.Channel.LicenciaMultipuesto(Licencia)
        End Function
        
        Public Function LicenciaLibre(ByVal Licencia As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.LicenciaLibre
            Return MyBase.Channel.LicenciaLibre(Licencia)
        End Function
        
        ''' <summary>
        ''' The DataSet is rebuilt locally from the XML reply, schema included. Changes made to it
        ''' stay on the client.
        ''' </summary>
        Public Function DevolverImagenesBanner(ByVal Licencia As String) As System.Data.DataSet Implements WS_back.ws_gestionContrasenasSoap.DevolverImagenesBanner
            Return MyBase.Channel.DevolverImagenesBanner(Licencia)
        End Function
        
        Public Function SoyPremium(ByVal mcodigoLicencia As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.SoyPremium
            Return MyBase.Channel.SoyPremium(mcodigoLicencia)
        End Function
        
        ''' <summary>
        ''' Even without parameters, each call is a full request and reply, so repeated calls each
        ''' cost a round trip.
        ''' </summary>
        Public Function CadenaConexionNube() As String Implements WS_back.ws_gestionContrasenasSoap.CadenaConexionNube
            Return MyBase.Channel.CadenaConexionNube
        End Function
        
        ''' <summary>
        ''' No IsOneWay is set, so this Sub waits for the service's empty reply, and a fault
        ''' surfaces as an exception.
        ''' </summary>
        Public Sub AsignarTecnicoALicencia(ByVal mcodigoLicencia As String, ByVal mIdTecnico As Integer, ByVal mLogin As String, ByVal mPassword As String) Implements WS_back.ws_gestionContrasenasSoap.AsignarTecnicoALicencia
            MyBase.Channel.AsignarTecnicoALicencia(mcodigoLicencia, mIdTecnico, mLogin, mPassword)
        End Sub
        
        ''' <summary>
        ''' The Boolean is the service's own answer. Version and license are sent as plain strings,
        ''' in that order.
        ''' </summary>
        Public Function actualizarSioNo(ByVal miVersion As String, ByVal miLicencia As String) As Boolean Implements WS_back.ws_gestionContrasenasSoap.actualizarSioNo
            Return MyBase.Channel.actualizarSioNo(miVersion, miLicencia)
        End Function
        
        ''' <summary>
        ''' The returned String is the service's reply as is; this method neither checks nor parses
        ''' it.
        ''' </summary>
        Public Function VersionAInstalar(ByVal miVersion As String) As String Implements WS_back.ws_gestionContrasenasSoap.VersionAInstalar
            Return MyBase.Channel.VersionAInstalar(miVersion)
        End Function
        
        Public Function VersionActual() As String Implements WS_back.ws_gestionContrasenasSoap.VersionActual
            Return MyBase.Channel.VersionActual
        End Function
        
        Public Function GetIPAddress() As String Implements WS_back.ws_gestionContrasenasSoap.GetIPAddress
            Return MyBase.Channel.GetIPAddress
        End Function
    End Class
    
    ''' <summary>
    ''' Configuration must name WS_back.ws_gestionContrasenasSoap as an endpoint's contract for this
    ''' proxy to find it. Because this string differs from the WS contract name, each proxy is bound
    ''' to separate endpoints.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WS_back.ws_gestionContrasenasSoap")>  _
    Public Interface ws_gestionContrasenasSoap
        
        ''' <summary>
        ''' The Action strings must match the service's operations exactly, because the service
        ''' dispatches on them. ReplyAction "*" accepts any reply action, and XmlSerializerFormat
        ''' with SupportFaults serializes messages and faults with XmlSerializer.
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
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/DevolverImagenesBanner", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DevolverImagenesBanner(ByVal Licencia As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SoyPremium", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoyPremium(ByVal mcodigoLicencia As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CadenaConexionNube", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CadenaConexionNube() As String
        
        ''' <summary>
        ''' Without IsOneWay this operation stays request-reply, so the caller blocks until the
        ''' service answers or faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AsignarTecnicoALicencia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub AsignarTecnicoALicencia(ByVal mcodigoLicencia As String, ByVal mIdTecnico As Integer, ByVal mLogin As String, ByVal mPassword As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/actualizarSioNo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function actualizarSioNo(ByVal miVersion As String, ByVal miLicencia As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VersionAInstalar", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function VersionAInstalar(ByVal miVersion As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VersionActual", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function VersionActual() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetIPAddress", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetIPAddress() As String
    End Interface
End Namespace
