<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class debug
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
        Me.list = New System.Windows.Forms.ListBox
        Me.SaveDebug = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'list
        '
        Me.list.FormattingEnabled = True
        Me.list.Location = New System.Drawing.Point(24, 12)
        Me.list.Name = "list"
        Me.list.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.list.Size = New System.Drawing.Size(702, 472)
        Me.list.TabIndex = 0
        '
        'SaveDebug
        '
        Me.SaveDebug.Location = New System.Drawing.Point(651, 490)
        Me.SaveDebug.Name = "SaveDebug"
        Me.SaveDebug.Size = New System.Drawing.Size(75, 23)
        Me.SaveDebug.TabIndex = 1
        Me.SaveDebug.Text = "Save"
        Me.SaveDebug.UseVisualStyleBackColor = True
        '
        'debug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 535)
        Me.Controls.Add(Me.SaveDebug)
        Me.Controls.Add(Me.list)
        Me.Name = "debug"
        Me.Text = "debug"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents list As System.Windows.Forms.ListBox
    Friend WithEvents SaveDebug As System.Windows.Forms.Button
End Class
