<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.USERNAME = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PASSWORD = New System.Windows.Forms.TextBox
        Me.VCSERVER = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LoginButton = New System.Windows.Forms.Button
        Me.LoginStatus1 = New System.Windows.Forms.Label
        Me.LoginStatus2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Version = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dodebug = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.VCPort = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'USERNAME
        '
        Me.USERNAME.Location = New System.Drawing.Point(112, 128)
        Me.USERNAME.Name = "USERNAME"
        Me.USERNAME.Size = New System.Drawing.Size(184, 20)
        Me.USERNAME.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "User Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Password"
        '
        'PASSWORD
        '
        Me.PASSWORD.Location = New System.Drawing.Point(112, 154)
        Me.PASSWORD.Name = "PASSWORD"
        Me.PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASSWORD.Size = New System.Drawing.Size(184, 20)
        Me.PASSWORD.TabIndex = 4
        '
        'VCSERVER
        '
        Me.VCSERVER.Location = New System.Drawing.Point(112, 186)
        Me.VCSERVER.Name = "VCSERVER"
        Me.VCSERVER.Size = New System.Drawing.Size(184, 20)
        Me.VCSERVER.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "VC Server "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(111, 213)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Just the IP address or DNS Name. "
        '
        'LoginButton
        '
        Me.LoginButton.Location = New System.Drawing.Point(309, 216)
        Me.LoginButton.Name = "LoginButton"
        Me.LoginButton.Size = New System.Drawing.Size(89, 47)
        Me.LoginButton.TabIndex = 8
        Me.LoginButton.Text = "Login"
        Me.LoginButton.UseVisualStyleBackColor = True
        '
        'LoginStatus1
        '
        Me.LoginStatus1.AutoSize = True
        Me.LoginStatus1.Location = New System.Drawing.Point(16, 21)
        Me.LoginStatus1.Name = "LoginStatus1"
        Me.LoginStatus1.Size = New System.Drawing.Size(69, 13)
        Me.LoginStatus1.TabIndex = 9
        Me.LoginStatus1.Text = "LoginStatus1"
        '
        'LoginStatus2
        '
        Me.LoginStatus2.AutoSize = True
        Me.LoginStatus2.Location = New System.Drawing.Point(16, 43)
        Me.LoginStatus2.Name = "LoginStatus2"
        Me.LoginStatus2.Size = New System.Drawing.Size(69, 13)
        Me.LoginStatus2.TabIndex = 10
        Me.LoginStatus2.Text = "LoginStatus2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LoginStatus2)
        Me.GroupBox1.Controls.Add(Me.LoginStatus1)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 269)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 66)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(254, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "VMware CPU Host Information"
        '
        'Version
        '
        Me.Version.AutoSize = True
        Me.Version.Location = New System.Drawing.Point(36, 37)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(48, 13)
        Me.Version.TabIndex = 13
        Me.Version.Text = "Version: "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(171, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Written by author@mail.example "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(36, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "More info: http://www.cputools.example"
        '
        'dodebug
        '
        Me.dodebug.AutoSize = True
        Me.dodebug.Location = New System.Drawing.Point(112, 246)
        Me.dodebug.Name = "dodebug"
        Me.dodebug.Size = New System.Drawing.Size(129, 17)
        Me.dodebug.TabIndex = 16
        Me.dodebug.Text = "Show Debug Window"
        Me.dodebug.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(302, 189)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Port"
        '
        'VCPort
        '
        Me.VCPort.Location = New System.Drawing.Point(335, 186)
        Me.VCPort.Name = "VCPort"
        Me.VCPort.Size = New System.Drawing.Size(63, 20)
        Me.VCPort.TabIndex = 17
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 353)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VCPort)
        Me.Controls.Add(Me.dodebug)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LoginButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VCSERVER)
        Me.Controls.Add(Me.PASSWORD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.USERNAME)
        Me.Name = "Login"
        Me.Text = "Login"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents USERNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents VCSERVER As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LoginButton As System.Windows.Forms.Button
    Friend WithEvents LoginStatus1 As System.Windows.Forms.Label
    Friend WithEvents LoginStatus2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dodebug As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents VCPort As System.Windows.Forms.TextBox
End Class
