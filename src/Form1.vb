''' <summary>
''' The main window: the list of drives that Dialog1 adds to, and the map script made from it.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Not ShowDialog: Dialog1 sets DialogResult before it checks the entry, which would close a
        ' modal dialog after every error message.
        Dialog1.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim script As String = ""
            For Each item As ListViewItem In ListView1.Items
                script &= "net use " & item.SubItems(1).Text & " """ & item.Text & """" & vbCrLf
            Next
            ' File.WriteAllText writes no byte order mark, which cmd.exe would read as text.
            System.IO.File.WriteAllText(SaveFileDialog1.FileName, script)
        End If
    End Sub

End Class
