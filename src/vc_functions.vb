' Builds PropertyCollector queries against a VimApi.VimService session and runs them with
' RetrieveProperties. find_objects walks the inventory down from a root folder, using traversal
' specs that call each other by name, and returns the objects of one type. view_object fetches
' every property of a single managed object. Both functions report a failure in
' Login.LoginStatus2, re-enable Login.LoginButton and return Nothing. get_propset tells whether
' reading an ObjectContent's propSet raised an error.
Imports VimApi
Imports System.Web.Services.Protocols

Module vc_functions
    Public Function find_objects(ByVal VCsession As VimApi.VimService, ByVal RootFolder As VimApi.ManagedObjectReference, ByVal object_name As String) As VimApi.ObjectContent()
        ' Any error jumps to ErrorFinding. find_objects is then never assigned, so callers get
        ' Nothing.
        On Error GoTo ErrorFinding

        'Construct PropertySpec
        Dim versionProperty As New VimApi.PropertySpec
        ' With all=False and no pathSet, each returned ObjectContent holds only the object
        ' reference of type object_name and no property values.
        versionProperty.all = False
        versionProperty.type = object_name

        'Traversal Specification
        Dim traversalSpec As New VimApi.TraversalSpec
        Dim traversalSpec2 As New VimApi.TraversalSpec
        Dim traversalSpec3 As New VimApi.TraversalSpec
        Dim traversalSpec4 As New VimApi.TraversalSpec
        Dim traversalSpec5 As New VimApi.TraversalSpec
        Dim traversalSpec6 As New VimApi.TraversalSpec
        Dim traversalSpec7 As New VimApi.TraversalSpec
        Dim traversalSpec8 As New VimApi.TraversalSpec

        ' The folder spec follows childEntity, and its selectSet names all seven other specs plus
        ' itself. Whatever child is found, whether a nested folder, datacenter, compute resource
        ' and so on, the walk therefore continues through the matching spec.
        traversalSpec.type = "Folder"
        traversalSpec.name = "folderTraversalSpec"
        traversalSpec.path = "childEntity"
        traversalSpec.skip = False


        ' A SelectionSpec carries only a name. The server resolves it to the TraversalSpec with
        ' the same name in objectSpec.selectSet, so every name here must match one exactly.
        Dim sspec9 As New VimApi.SelectionSpec()
        Dim sspec10 As New VimApi.SelectionSpec()
        Dim sspec11 As New VimApi.SelectionSpec()
        Dim sspec12 As New VimApi.SelectionSpec()
        Dim sspec13 As New VimApi.SelectionSpec()
        Dim sspec14 As New VimApi.SelectionSpec()
        Dim sspec15 As New VimApi.SelectionSpec()

        sspec9.name = "folderTraversalSpec"
        sspec10.name = "datacenterHostTraversalSpec"
        sspec11.name = "datacenterVmTraversalSpec"
        sspec12.name = "computeResourceRpTraversalSpec"
        sspec13.name = "computeResourceHostTraversalSpec"
        sspec14.name = "hostVmTraversalSpec"
        sspec15.name = "resourcePoolVmTraversalSpec"

        traversalSpec.selectSet = New VimApi.SelectionSpec() {sspec9, sspec10, sspec11, _
                                                          sspec12, sspec13, sspec14, _
                                                          sspec15}

        'VM
        Dim sspec16 As New VimApi.SelectionSpec

        ' From a datacenter the walk enters its vmFolder and then goes back into the folder spec
        ' to reach the VMs and subfolders.
        traversalSpec2.type = "Datacenter"
        traversalSpec2.name = "datacenterVmTraversalSpec"
        traversalSpec2.path = "vmFolder"
        traversalSpec2.skip = False

        sspec16.name = "folderTraversalSpec"
        traversalSpec2.selectSet = New VimApi.SelectionSpec() {sspec16}

        'HOST
        Dim sspec17 As New VimApi.SelectionSpec()

        ' Does the same as the VM branch, but for the datacenter's hostFolder.
        traversalSpec3.type = "Datacenter"
        traversalSpec3.name = "datacenterHostTraversalSpec"
        traversalSpec3.path = "hostFolder"
        traversalSpec3.skip = False

        sspec17.name = "folderTraversalSpec"
        traversalSpec3.selectSet = New VimApi.SelectionSpec() {sspec17}

        'COMPUTE RESOURCE - HOST
        traversalSpec4.type = "ComputeResource"
        ' There is no selectSet, so the walk ends at the hosts reached from a compute resource.
        traversalSpec4.name = "computeResourceHostTraversalSpec"
        traversalSpec4.path = "host"
        traversalSpec4.skip = False

        'COMPUTE RESOURCE - RESOURCE POOL
        Dim sspec18 As New VimApi.SelectionSpec()

        ' Enters the compute resource's root resource pool and hands it to
        ' resourcePoolTraversalSpec.
        traversalSpec5.type = "ComputeResource"
        traversalSpec5.name = "computeResourceRpTraversalSpec"
        traversalSpec5.path = "resourcePool"
        traversalSpec5.skip = False

        sspec18.name = "resourcePoolTraversalSpec"
        traversalSpec5.selectSet = New VimApi.SelectionSpec() {sspec18}

        'RESOURCE POOL - RESOURCE POOL, RESOURCEPOOL - VM
        Dim sspec19 As New VimApi.SelectionSpec()
        Dim sspec20 As New VimApi.SelectionSpec()

        ' Recurses through child pools and also reaches each pool's VMs through
        ' resourcePoolVmTraversalSpec.
        traversalSpec6.type = "ResourcePool"
        traversalSpec6.name = "resourcePoolTraversalSpec"
        traversalSpec6.path = "resourcePool"
        traversalSpec6.skip = False

        sspec19.name = "resourcePoolTraversalSpec"
        sspec20.name = "resourcePoolVmTraversalSpec"
        traversalSpec6.selectSet = New VimApi.SelectionSpec() {sspec19, sspec20}

        'host - VM
        Dim sspec21 As New VimApi.SelectionSpec

        ' The follow-up spec is typed Folder, so it does not apply to the VMs reached here, and
        ' the path ends at them.
        traversalSpec7.type = "HostSystem"
        traversalSpec7.name = "hostVmTraversalSpec"
        traversalSpec7.path = "vm"
        traversalSpec7.skip = False

        sspec21.name = "folderTraversalSpec"
        traversalSpec7.selectSet = New VimApi.SelectionSpec() {sspec21}

        traversalSpec8.type = "ResourcePool"
        traversalSpec8.name = "resourcePoolVmTraversalSpec"
        traversalSpec8.path = "vm"
        traversalSpec8.skip = False

        'Creation of RetrieveProperties
        Dim objectSpec As New VimApi.ObjectSpec()
        ' With skip=False the root itself is also checked against the requested type. For example,
        ' object_name "Folder" includes the root folder in the result.
        objectSpec.obj = RootFolder
        objectSpec.skip = False
        ' All eight traversal specs have to be listed here so that the name references in the
        ' selectSets can be resolved.
        objectSpec.selectSet = New VimApi.SelectionSpec() {traversalSpec, _
                                                           traversalSpec2, _
                                                           traversalSpec3, _
                                                           traversalSpec4, _
                                                           traversalSpec5, _
                                                           traversalSpec6, _
                                                           traversalSpec7, _
                                                           traversalSpec8}

        Dim pfs As New VimApi.PropertyFilterSpec()
        pfs.objectSet = New VimApi.ObjectSpec() {objectSpec}
        pfs.propSet = New VimApi.PropertySpec() {versionProperty}

        'Get VMware ESX System Property Collector FOLDER-BASED
        Dim SystemPropertyCollector As New VimApi.ManagedObjectReference()
        ' The collector reference is built by hand with this fixed value rather than read from the
        ' service content.
        SystemPropertyCollector.type = "PropertyCollector"
        SystemPropertyCollector.Value = "propertyCollector"

        find_objects = VCsession.RetrieveProperties(SystemPropertyCollector, _
                                          New VimApi.PropertyFilterSpec() {pfs})
        Exit Function

' Writes the error text and its source to the Login status and re-enables login so the user can
' try again.
ErrorFinding:
        Login.LoginStatus2.Text = "Error in Find_Objects " & Err.Description
        Login.LoginStatus2.Text = Login.LoginStatus2.Text & Err.Source
        Login.LoginButton.Enabled = True
    End Function

    Public Function view_object(ByVal VCsession As VimApi.VimService, ByVal MoRef As VimApi.ManagedObjectReference) As VimApi.ObjectContent()

        On Error GoTo ErrorView

        ' fasenr records the last step reached and appears in the error text. A failure inside
        ' RetrieveProperties, for example, reports "Fase: 7".
        Dim fasenr As Integer = 1

        'Construct VimApi.PropertySpec
        Dim VpropSpec As New VimApi.PropertySpec()
        ' all=True asks for every property, and the type is taken from MoRef so that it matches
        ' the object being read.
        VpropSpec.all = True
        VpropSpec.type = MoRef.type
        ' The .NET SOAP proxy only sends the all field when allSpecified is True. Without it,
        ' all=True would not reach the server.
        VpropSpec.allSpecified = True

        fasenr = 2

        'Construct ObjectSpec
        Dim objSpec As New VimApi.ObjectSpec()
        ' Without a selectSet only MoRef itself is read, and no traversal takes place.
        objSpec.obj = MoRef

        fasenr = 3

        'Construct PropertyFilterSpec
        Dim pfspec As New VimApi.PropertyFilterSpec()
        pfspec.objectSet = New VimApi.ObjectSpec() {objSpec}
        pfspec.propSet = New VimApi.PropertySpec() {VpropSpec}

        fasenr = 4

        'Get VMware ESX System Property Collector
        Dim SystemPropertyCollector As New VimApi.ManagedObjectReference()
        SystemPropertyCollector.type = "PropertyCollector"
        SystemPropertyCollector.Value = "propertyCollector"

        fasenr = 5

        'Return array of moref object_content objects including all parameters (all=true)
        fasenr = 6
        fasenr = 7
        ' Returns the ObjectContent array for the single object, including its propSet.
        view_object = VCsession.RetrieveProperties(SystemPropertyCollector, _
                                          New VimApi.PropertyFilterSpec() {pfspec})

        Exit Function

' The step number tells which construction phase failed.
ErrorView:
        Login.LoginStatus2.Text = "Error in Function view_object " & Err.Description
        Login.LoginStatus2.Text = Login.LoginStatus2.Text & Err.Source & " Fase: " & fasenr.ToString
        Login.LoginButton.Enabled = True

    End Function

    Public Function get_propset(ByVal dyn As ObjectContent) As Boolean
        Dim bar As Array
        On Error GoTo there_is_no_propset
        ' Any error while reading propSet jumps to the handler, which returns False. Otherwise the
        ' result is True.
        bar = dyn.propSet

        get_propset = True
        Exit Function

there_is_no_propset:
        get_propset = False

    End Function

End Module
