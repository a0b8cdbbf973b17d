Imports VimApi

Public Class Login

    ''' <summary>
    ''' Web-service client shared by every call in LoginButton_Click, which sets its Url, cookies
    ''' and timeout before the first call.
    ''' </summary>
    Public VCsession As New VimApi.VimService

    Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
        ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        ' Accepts a server certificate only when .NET reports no SSL policy errors. A self-signed
        ' or name-mismatched certificate therefore fails the first call, which lands in
        ' errorcontact.
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Runs when the form loads. It clears the status labels, defaults the port and installs the
    ''' certificate callback for the whole process. It then builds the overview grid's columns,
    ''' whose order LoginButton_Click relies on when it adds rows by position.
    ''' </summary>
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoginStatus1.Text = ""
        LoginStatus2.Text = ""
        VCPort.Text = "443"
        Version.Text = "Version 2.01 (29/11/2008)"

        ' client should accept the validation callback procedure
        System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateCertificate)

        'Make the datagrid ready

        overview.DataGrid.Columns.Add("Server", "Server")
        overview.DataGrid.Columns.Add("Vendor", "Vendor")
        overview.DataGrid.Columns.Add("Model", "Model")
        overview.DataGrid.Columns.Add("CPUs", "CPUs")
        overview.DataGrid.Columns.Add("CPUTYPE", "CPU Type")
        overview.DataGrid.Columns.Add("FT Supported", "FT Supported")
        overview.DataGrid.Columns.Add("VT Enabled", "VT Enables")
        overview.DataGrid.Columns.Add("VT Capable", "VT Capable")
        overview.DataGrid.Columns.Add("NX/XD", "NX/XD")
        overview.DataGrid.Columns.Add("FFXSR", "FFXSR")
        overview.DataGrid.Columns.Add("RDTSCP", "RDTSCP")
        overview.DataGrid.Columns.Add("SSE", "SSE")
        overview.DataGrid.Columns.Add("SSE2", "SSE2")
        overview.DataGrid.Columns.Add("SSE3", "SSE3")
        overview.DataGrid.Columns.Add("SSSE3", "SSSE3")
        overview.DataGrid.Columns.Add("SSE4.1", "SSSE4.1")
        overview.DataGrid.Columns.Add("CMPXCHG16B", "CMPXCHG16B")

        ' Columns 1, 3 and 5 to 16 (Vendor, CPUs and every flag column) are narrowed to 45, while
        ' Server, Model and CPU Type keep the default width.
        overview.DataGrid.Columns(1).Width = 45
        overview.DataGrid.Columns(3).Width = 45
        For i = 5 To 16
            overview.DataGrid.Columns(i).Width = 45
        Next i

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Connects and logs in, then walks every HostSystem found under the root folder. It adds one
    ''' grid row per host that reports hardware, and on success it hides this form and shows the
    ''' overview.
    ''' </summary>
    Private Sub LoginButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoginButton.Click
        ' fase is raised before each step so that errorprocesslist can report how far processing
        ' got.
        Dim fase, loop1 As Integer
        Dim list() As VimApi.ObjectContent
        Dim ObjectReference As VimApi.ManagedObjectReference
        Dim Root As VimApi.ManagedObjectReference
        Dim ServContent As VimApi.ServiceContent
        Dim UserSession As VimApi.UserSession

        Dim vcinfo As ObjectContent()
        Dim VCArray As Array
        Dim dp As DynamicProperty
        Dim counter As Integer

        Dim hi As HostHardwareInfo

        Dim gothost As Boolean
        Dim HostName As String

        Dim hs As HostSystemInfo



        Dim i, cpus As Integer

        Dim cf As HostCpuIdInfo()
        Dim pci As HostCpuPackage()
        Dim eax1, ecx1, edx1, edx80000001 As String
        Dim ft, rdtscp, ffxsr, vtx, nxd, sse, sse2, sse3, ssse3 As String
        Dim sse41, cmpxchg16b As String
        Dim vt_enabled As String



        ' Stays disabled during the work, and each error handler re-enables it so the user can
        ' retry.
        LoginButton.Enabled = False
        LoginStatus1.Text = "Connecting.."


        ' Until the next On Error statement, any failure in the setup or in RetrieveServiceContent
        ' jumps to errorcontact.
        On Error GoTo errorcontact
        With VCsession
            ' The Url is built from the raw text box values plus the fixed /sdk/vimService path,
            ' and the port defaults to 443 in Login_Load.
            .Url = "https://" + VCSERVER.Text + ":" + VCPort.Text + "/sdk/vimService"
            ' A fresh container keeps cookies the server sets, such as on Login, and resends them
            ' on later calls through VCsession.
            .CookieContainer = New System.Net.CookieContainer
            ' Timeout is in milliseconds, so each call gets three seconds.
            .Timeout = 3000
        End With


        ServContent = New VimApi.ServiceContent
        Root = New VimApi.ManagedObjectReference
        ObjectReference = New VimApi.ManagedObjectReference
        ' ServiceInstance is the entry point for RetrieveServiceContent, and Root is then reused
        ' to point at the SessionManager.
        Root.Value = "ServiceInstance"
        Root.type = "ServiceInstance"

        ServContent = VCsession.RetrieveServiceContent(Root)
        ' rootFolder is kept as the starting point for the host search after login.
        ObjectReference = ServContent.rootFolder
        LoginStatus1.Text = "Connected to " & ServContent.about.fullName

        UserSession = New UserSession
        Root.Value = "SessionManager"
        Root.type = "SessionManager"

        ' Only the Login call is covered by errorcredentials. From the next line on, every
        ' failure, including those in the host loop and the debug lines, goes to errorprocesslist.
        On Error GoTo errorcredentials
        UserSession = VCsession.Login(Root, USERNAME.Text, PASSWORD.Text, "en")
        On Error GoTo errorprocesslist
        LoginStatus1.Text = "Logged in. Last Activity at " & UserSession.lastActiveTime
        LoginStatus2.Text = "Gathering information, please wait..."


        ' Overwrites the logged-in message with the root folder's value and type.
        LoginStatus1.Text = ObjectReference.Value + ObjectReference.type
        list = find_objects(VCsession, ObjectReference, "HostSystem")

        ' The debug window is shown only when the box is checked, but lines are added to its list
        ' either way.
        If dodebug.Checked = True Then
            debug.Visible = True
        End If


        fase = 1

        debug.list.Items.Add("HOSTS: " & list.Length.ToString)
        ' loop1 counts from 1, hence the loop1 - 1 index. An empty list skips the loop and the
        ' overview is still shown.
        For loop1 = 1 To list.Length
            fase = 2

            ' Grab the properties of one single host

            fase = 3
            vcinfo = view_object(VCsession, list(loop1 - 1).obj)

            fase = 4
            ' A host whose first content has no property set is logged and skipped.
            If get_propset(vcinfo(0)) = True Then
                VCArray = vcinfo(0).propSet

                fase = 5
                dp = New DynamicProperty
                fase = 6

                hi = New HostHardwareInfo
                hs = New HostSystemInfo
                ' These are reset for each host so the previous host's name and hardware never
                ' leak into this row.
                gothost = False
                HostName = ""
                fase = 7
                ' Scans every returned property and ignores all but name and hardware. If name
                ' appears more than once, the last value wins.
                For counter = 0 To VCArray.Length - 1
                    fase = 8
                    dp = VCArray(counter)
                    If dp.name = "name" Then
                        fase = 9
                        HostName = CStr(dp.val)
                        debug.list.Items.Add("Found host: " + HostName)
                    End If
                    If dp.name = "hardware" Then
                        fase = 10
                        ' Only the hardware property sets gothost, so a host with a name but no
                        ' hardware gets no row.
                        hi = dp.val
                        gothost = True
                    End If
                Next
                If gothost = True Then
                    fase = 11


                    fase = 12
                    hs = hi.systemInfo

                    fase = 13
                    pci = hi.cpuPkg
                    ' Every flag starts blank for each host and becomes X only if its bit test
                    ' below succeeds.
                    ffxsr = ""
                    sse = ""
                    sse2 = ""
                    sse3 = ""
                    ft = ""
                    rdtscp = ""
                    nxd = ""
                    ssse3 = ""
                    fase = 14
                    cmpxchg16b = ""
                    sse41 = ""
                    vt_enabled = ""
                    vtx = ""
                    ' cpus first holds the last package index for the debug line, printed as cpus
                    ' + 1. It is then reassigned to pci.Length, the count shown in the grid, so
                    ' two packages print 2 and store 2.
                    cpus = pci.Length - 1

                    'Are all the cpus in the system of the same type ?

                    debug.list.Items.Add("CPUS: " & (cpus + 1).ToString)

                    Dim ecpus As Boolean = False

                    cpus = pci.Length
                    If cpus > 1 Then
                        ' Compares each package description with the next, and one mismatch
                        ' anywhere marks them unequal. The result is only logged, and the row
                        ' always shows pci(0)'s description.
                        For i = 0 To cpus - 2
                            If pci(i).description <> pci(i + 1).description Then
                                ecpus = True
                            End If
                        Next
                    End If

                    If ecpus = True Then
                        debug.list.Items.Add("CPU of HOST are NOT EQUAL!!")
                    Else
                        debug.list.Items.Add("CPU of HOST are EQUAL :-)")
                    End If

                    fase = 15
                    cf = hi.cpuFeature
                    ' The defaults share the layout of the register text tested below: eight
                    ' four-digit groups joined by colons, 39 characters long. Because they are all
                    ' zeros, a level the host does not report leaves its flags blank.
                    ecx1 = "0000:0000:0000:0000:0000:0000:0000:0000"
                    edx80000001 = "0000:0000:0000:0000:0000:0000:0000:0000"
                    edx1 = "0000:0000:0000:0000:0000:0000:0000:0000"
                    eax1 = "0000:0000:0000:0000:0000:0000:0000:0000"
                    fase = 16
                    ' When several entries share level 1, the last one wins.
                    For i = 0 To cf.Length - 1
                        fase = 17
                        debug.list.Items.Add("Vendor" + pci(0).description + " Level " + Str(cf(i).level))
                        debug.list.Items.Add("  EAX " + cf(i).eax)
                        debug.list.Items.Add("  EBX " + cf(i).ebx)
                        debug.list.Items.Add("  ECX " + cf(i).ecx)
                        debug.list.Items.Add("  EDX " + cf(i).edx)
                        fase = 18
                        If cf(i).level = 1 Then
                            fase = 19
                            ecx1 = cf(i).ecx
                            edx1 = cf(i).edx
                            eax1 = cf(i).eax
                        End If
                        fase = 20
                        If cf(i).level = -2147483647 Then
                            fase = 21
                            edx80000001 = cf(i).edx
                        End If
                    Next

                    ' Mid positions count the colons too, so in the 39-character layout position 5
                    ' is a colon and position 19 is the fourth digit of the fourth group. If
                    ' converts the one-character result, 0 or 1, to Boolean.
                    If Mid(eax1, 19, 1) Then
                        ft = "X"
                    End If

                    If Mid(edx1, 8, 1) Then
                        sse = "X"
                    End If

                    If Mid(edx1, 7, 1) Then
                        sse2 = "X"
                    End If

                    If Mid(ecx1, 16, 1) Then
                        sse41 = "X"
                    End If

                    If Mid(edx80000001, 3, 1) Then
                        vt_enabled = "X"
                    End If


                    If Mid(ecx1, 33, 1) Then
                        vtx = "X"
                    End If

                    If Mid(ecx1, 39, 1) Then
                        sse3 = "X"
                    End If

                    If Mid(ecx1, 28, 1) Then
                        ssse3 = "X"
                    End If

                    If Mid(ecx1, 23, 1) Then
                        cmpxchg16b = "X"
                    End If

                    If Mid(edx80000001, 14, 1) Then
                        nxd = "X"
                    End If

                    If Mid(edx80000001, 8, 1) Then
                        ffxsr = "X"
                    End If

                    If Mid(edx80000001, 6, 1) Then
                        rdtscp = "X"
                    End If
                    fase = 22
                    ' Values fill the columns purely by position, in the order they were added in
                    ' Login_Load.
                    overview.DataGrid.Rows.Add(HostName, hs.vendor, hs.model, cpus, pci(0).description, ft, vt_enabled, vtx, nxd, ffxsr, rdtscp, sse, sse2, sse3, ssse3, sse41, cmpxchg16b)

                Else
                    fase = 23
                    debug.list.Items.Add("Notice: Host does not have hardware information")
                End If

            Else

                debug.list.Items.Add("Notice: object found with no propset")
            End If

        Next
        ' Reached only after every host has been processed, at which point the login form hides
        ' itself and the overview takes over.
        overview.Visible = True
        Me.Visible = False
        Exit Sub


errorcontact:
        ' Each handler shows a message plus Err.Description and re-enables the button. Exit Sub
        ' keeps execution from falling into the next handler.
        LoginStatus1.Text = "Error! Can not connect to Virtual Center, is your VC Server running?"
        LoginStatus2.Text = Err.Description
        LoginButton.Enabled = True
        Exit Sub
errorcredentials:
        LoginStatus1.Text = "Error! wrong username or password"
        LoginStatus2.Text = Err.Description
        LoginButton.Enabled = True
        Exit Sub

errorprocesslist:
        LoginStatus1.Text = "Error! getting information, please report bug to author@mail.example"
        ' Reports the last fase reached along with the error source and description, so a failure
        ' inside view_object shows fase :3.
        LoginStatus2.Text = " fase :" + fase.ToString + "[" + Err.Source + "]" + Err.Description
        LoginButton.Enabled = True

    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub

    Private Sub VCSERVER_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VCSERVER.TextChanged

    End Sub
End Class
