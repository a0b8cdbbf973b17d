' Stand-in for the VI SDK's VimApi client library, which no registry serves: a SOAP client
' (document/literal) with only the calls and data types that CPUinfo uses, written from its callers.
Namespace VimApi

    ''' <summary>
    ''' Only three of the real VimService's web methods exist in this stub, so code that calls any
    ''' other VI SDK operation, such as Logout, does not compile against it.
    ''' </summary>
    <WebServiceBinding(Name:="VimBinding", [Namespace]:=VimService.Ns)>
    <XmlInclude(GetType(HostHardwareInfo))>
    Public Class VimService
        Inherits SoapHttpClientProtocol

        Public Const Ns As String = "urn:vim25"

        <SoapDocumentMethod(RequestNamespace:=Ns, ResponseNamespace:=Ns)>
        Public Function RetrieveServiceContent(ByVal _this As ManagedObjectReference) As <XmlElement("returnval")> ServiceContent
            Return CType(Invoke("RetrieveServiceContent", New Object() {_this})(0), ServiceContent)
        End Function

        <SoapDocumentMethod(RequestNamespace:=Ns, ResponseNamespace:=Ns)>
        Public Function Login(ByVal _this As ManagedObjectReference, ByVal userName As String, ByVal password As String, ByVal locale As String) As <XmlElement("returnval")> UserSession
            Return CType(Invoke("Login", New Object() {_this, userName, password, locale})(0), UserSession)
        End Function

        <SoapDocumentMethod(RequestNamespace:=Ns, ResponseNamespace:=Ns)>
        Public Function RetrieveProperties(ByVal _this As ManagedObjectReference, <XmlElement("specSet")> ByVal specSet() As PropertyFilterSpec) As <XmlElement("returnval")> ObjectContent()
            Return CType(Invoke("RetrieveProperties", New Object() {_this, specSet})(0), ObjectContent())
        End Function
    End Class

    Public Class ManagedObjectReference
        <XmlAttribute()> Public type As String
        <XmlText()> Public Value As String
    End Class

    Public Class ServiceContent
        Public rootFolder As ManagedObjectReference
        Public about As AboutInfo
    End Class

    Public Class AboutInfo
        Public fullName As String
    End Class

    Public Class UserSession
        Public lastActiveTime As Date
    End Class

    Public Class ObjectContent
        Public obj As ManagedObjectReference
        <XmlElement("propSet")> Public propSet() As DynamicProperty
    End Class

    Public Class DynamicProperty
        Public name As String
        Public val As Object
    End Class

    Public Class PropertySpec
        Public type As String
        Public all As Boolean
        <XmlIgnore()> Public allSpecified As Boolean
    End Class

    Public Class ObjectSpec
        Public obj As ManagedObjectReference
        Public skip As Boolean
        <XmlElement("selectSet")> Public selectSet() As SelectionSpec
    End Class

    <XmlInclude(GetType(TraversalSpec))>
    Public Class SelectionSpec
        Public name As String
    End Class

    Public Class TraversalSpec
        Inherits SelectionSpec
        Public type As String
        Public path As String
        Public skip As Boolean
        <XmlElement("selectSet")> Public selectSet() As SelectionSpec
    End Class

    Public Class PropertyFilterSpec
        <XmlElement("propSet")> Public propSet() As PropertySpec
        <XmlElement("objectSet")> Public objectSet() As ObjectSpec
    End Class

    ''' <summary>
    ''' The real HostHardwareInfo also carries fields such as cpuInfo and memorySize; this stub
    ''' declares only three, and XmlSerializer drops any other elements of a response on
    ''' deserialization.
    ''' </summary>
    Public Class HostHardwareInfo
        Public systemInfo As HostSystemInfo
        <XmlElement("cpuPkg")> Public cpuPkg() As HostCpuPackage
        <XmlElement("cpuFeature")> Public cpuFeature() As HostCpuIdInfo
    End Class

    Public Class HostSystemInfo
        Public vendor As String
        Public model As String
    End Class

    Public Class HostCpuPackage
        Public description As String
    End Class

    Public Class HostCpuIdInfo
        Public level As Integer
        Public eax As String
        Public ebx As String
        Public ecx As String
        Public edx As String
    End Class

End Namespace
