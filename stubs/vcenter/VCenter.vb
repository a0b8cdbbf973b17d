' Stand-in for a VirtualCenter server, which commands other machines and is not rebuilt: an HTTPS
' SOAP endpoint, https://localhost:PORT/sdk/vimService, that answers RetrieveServiceContent, Login
' and RetrieveProperties from an inventory file. Usage: mono vcenter.exe PORT INVENTORY
Module VCenter

    Private ReadOnly Vim As XNamespace = VimService.Ns
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Sessions As New HashSet(Of String)
    Private Inventory As XElement

    Sub Main(ByVal args() As String)
        Inventory = XElement.Load(args(1))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("https://localhost:" & args(0) & "/sdk/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Reply(context, HttpStatusCode.InternalServerError, New XElement(Soap + "Fault",
                    New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request = XElement.Load(context.Request.InputStream).Element(Soap + "Body").Elements().First()
        Dim results As New List(Of Object)
        Select Case request.Name.LocalName
            Case "RetrieveServiceContent"
                results.Add(New ServiceContent With {
                    .rootFolder = New ManagedObjectReference With {.type = "Folder", .Value = "group-d1"},
                    .about = New AboutInfo With {.fullName = Inventory.@fullName}})
            Case "Login"
                If request.Element(Vim + "userName").Value <> Inventory.@user OrElse
                   request.Element(Vim + "password").Value <> Inventory.@password Then
                    Throw New Exception("Cannot complete login due to an incorrect user name or password.")
                End If
                Dim session = Guid.NewGuid().ToString()
                Sessions.Add(session)
                context.Response.SetCookie(New Cookie("vim_session", session, "/"))
                results.Add(New UserSession With {.lastActiveTime = Date.Now})
            Case "RetrieveProperties"
                Dim cookie = context.Request.Cookies("vim_session")
                If cookie Is Nothing OrElse Not Sessions.Contains(cookie.Value) Then
                    Throw New Exception("The session is not authenticated.")
                End If
                ' Only the first propSet and the first obj of the request are read, and every
                ' selectSet traversal is ignored: every host in the inventory comes back whatever
                ' the starting object, unlike a real server, which walks the given traversal from
                ' that object.
                Dim spec = request.Descendants(Vim + "propSet").First()
                Dim all = If(CType(spec.Element(Vim + "all"), Boolean?), False)
                Dim target = request.Descendants(Vim + "obj").First().Value
                ' A property type other than HostSystem gets an empty response here, where a real
                ' server would return the matching objects, such as folders or datacenters.
                If spec.Element(Vim + "type").Value = "HostSystem" Then
                    Dim number = 0
                    For Each host In Inventory.Elements("host")
                        number += 1
                        Dim content As New ObjectContent With {
                            .obj = New ManagedObjectReference With {.type = "HostSystem", .Value = "host-" & number}}
                        If Not all Then
                            results.Add(content)
                        ElseIf content.obj.Value = target Then
                            content.propSet = {New DynamicProperty With {.name = "name", .val = host.@name},
                                               New DynamicProperty With {.name = "hardware", .val = Hardware(host)}}
                            results.Add(content)
                        End If
                    Next
                End If
            Case Else
                Throw New Exception("Unknown method " & request.Name.LocalName)
        End Select
        Reply(context, HttpStatusCode.OK, New XElement(Vim + (request.Name.LocalName & "Response"),
            results.Select(Function(result) Serialized(result))))
    End Sub

    ' Levels are hexadecimal in the inventory, so 80000001 reads as the Integer -2147483647.
    Private Function Hardware(ByVal host As XElement) As HostHardwareInfo
        Return New HostHardwareInfo With {
            .systemInfo = New HostSystemInfo With {.vendor = host.@vendor, .model = host.@model},
            .cpuPkg = host.Elements("cpuPkg").Select(Function(p) New HostCpuPackage With {.description = p.@description}).ToArray(),
            .cpuFeature = host.Elements("cpuid").Select(Function(c) New HostCpuIdInfo With {
                .level = Convert.ToInt32(c.@level, 16), .eax = c.@eax, .ebx = c.@ebx, .ecx = c.@ecx, .edx = c.@edx}).ToArray()}
    End Function

    Private Function Serialized(ByVal result As Object) As XElement
        Dim serializer As New XmlSerializer(result.GetType(), Nothing, {GetType(HostHardwareInfo)},
                                            New XmlRootAttribute("returnval"), VimService.Ns)
        Dim document As New XDocument()
        Using writer = document.CreateWriter()
            serializer.Serialize(writer, result)
        End Using
        Return document.Root
    End Function

    Private Sub Reply(ByVal context As HttpListenerContext, ByVal status As HttpStatusCode, ByVal body As XElement)
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap),
                                     New XElement(Soap + "Body", body))
        envelope.Save(context.Response.OutputStream)
        context.Response.Close()
    End Sub

End Module
