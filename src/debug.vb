' Appends every entry in the form's list to a text file at the root of the current drive, headed
' by the version text from the Login form.
Imports System.IO

Public Class debug

    Private Sub SaveDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDebug.Click
        SaveDebug.Text = "saving..."
        SaveDebug.Enabled = False
        Dim writer As StreamWriter
        ' True opens the file in append mode, so each save adds after earlier output instead of
        ' replacing it.
        writer = New StreamWriter("\cpu_info_debug.txt", True)
        writer.WriteLine("Debug output from CPUinfo version: " & Login.Version.Text)
        writer.WriteLine("================================================")
        writer.WriteLine(" ")
        For i = 0 To list.Items.Count - 1
            writer.WriteLine(list.Items.Item(i))
        Next
        ' Close flushes the buffered lines to disk.
        writer.Close()
        SaveDebug.Text = "SAVED"

    End Sub



    Private Sub debug_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Visible = False
    End Sub

End Class
