''' <summary>
''' Adds a network share and a chosen drive letter as a new row in Form1's ListView1, after trying
''' to reach the share's host. The host name is taken from the entered text and pinged. If it
''' answers, the row is added and the dialog closes. If the ping fails or throws, the user is asked
''' whether to add the share anyway, and only Yes adds the row and closes. Missing text or a missing
''' drive letter shows an error and leaves the dialog open for correction.
''' </summary>
Public Class Dialog1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        If TextBox1.Text = "" Then
            MsgBox("Please enter a share URL.", MsgBoxStyle.Critical, "Add drive, error")
        Else
            ' When nothing is selected, SelectedItem is Nothing, which Visual Basic compares as
            ' equal to an empty string, so this test also catches the no-selection case.
            If ListBox1.SelectedItem = "" Then
                MsgBox("Please select a drive letter to use", MsgBoxStyle.Critical, "Add drive, error")
            Else
                If TextBox1.Text.Contains("\") Then
                    ' Splitting "\\server\share" on backslashes gives "", "", "server", "share".
                    ' In UNC form the host therefore sits at index 2.
                    Dim split() As String = TextBox1.Text.Split("\")
                    If TextBox1.Text.StartsWith("\\") Then
                        Try
                            ' A ping that throws, for example on an unresolvable or empty host
                            ' name, leads to the same confirmation prompt as a ping with no reply,
                            ' through the Catch block.
                            If My.Computer.Network.Ping(split(2)) Then
                                ' The entered path becomes the row's text and the drive letter
                                ' becomes its first subitem. The same pair is stored on every path
                                ' that adds a row.
                                Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                Close()
                            Else
                                If MsgBox("Warning, can't find '" & split(2) & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                                    Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                    Close()
                                End If
                            End If
                        Catch ex As Exception
                            If MsgBox("Warning, can't find '" & split(2) & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                                Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                Close()
                            End If
                        End Try

                    Else
                        Try
                            ' Without the leading double backslash, the host is the text before
                            ' the first backslash, so "server\share" pings "server".
                            If My.Computer.Network.Ping(split(0)) Then
                                Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                Close()
                            Else
                                If MsgBox("Warning, can't find '" & split(0) & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                                    Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                    Close()
                                End If
                            End If
                        Catch ex As Exception
                            If MsgBox("Warning, can't find '" & split(0) & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                                Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                Close()
                            End If
                        End Try

                    End If
                Else
                    Try
                        ' With no backslash at all, the whole entry is treated as the host name.
                        If My.Computer.Network.Ping(TextBox1.Text) Then
                            Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                            Close()
                        Else
                            If MsgBox("Warning, can't find '" & TextBox1.Text & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                                Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                                Close()
                            End If
                        End If
                    Catch ex As Exception
                        ' Answering No leaves the dialog open with the input unchanged, so the
                        ' user can edit it and press OK again.
                        If MsgBox("Warning, can't find '" & TextBox1.Text & "' on local network, do you want to add it anyway?", MsgBoxStyle.YesNo, "Add Drive, Warning") = MsgBoxResult.Yes Then
                            Form1.ListView1.Items.Add(TextBox1.Text).SubItems.Add(ListBox1.SelectedItem)
                            Close()
                        End If
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancelling closes the dialog without adding anything to Form1's list.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
