''' <summary>
''' Drives added through Form1's "Add drive..." button and Dialog1, as the program joins them. Every
''' modal box that opens is answered by a timer, which keeps its caption.
''' </summary>
Public Class DriveTests
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it also fires while a modal box runs its
    ''' own message loop, and each box a test opens is answered before the click that opened it
    ''' returns.
    ''' </summary>
    Private ReadOnly Answerer As New Timer With {.Interval = 100}
    Private ReadOnly Captions As New List(Of String)
    ''' <summary>
    ''' Each modal box gets this answer. It stays No unless a test sets it, which declines the
    ''' unknown-host warning.
    ''' </summary>
    Private Answer As DialogResult = DialogResult.No

    Public Sub New()
        AddHandler Answerer.Tick, AddressOf AnswerBox
        Answerer.Start()
        ' Clearing first keeps rows left by an earlier test out of Rows().
        MyProject.Forms.Form1.ListView1.Items.Clear()
        MyProject.Forms.Form1.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        ' Error cases leave Dialog1 visible, and closing it here keeps that state out of the next
        ' test.
        MyProject.Forms.Dialog1.Close()
    End Sub

    Private Sub AnswerBox(ByVal sender As Object, ByVal e As EventArgs)
        ' Captions are recorded before the box is answered, so tests can assert which boxes
        ' appeared and in what order.
        For Each form As Form In Application.OpenForms
            If form.Modal Then
                Captions.Add(form.Text)
                ' Mono's file dialog takes a file name only through its own button.
                If Answer = DialogResult.OK Then form.AcceptButton.PerformClick() Else form.DialogResult = Answer
                ' Only one box is answered per tick; a box opened after it waits for a later tick.
                Exit For
            End If
        Next
    End Sub

    Private Function AddDrive(ByVal share As String, ByVal letter As String) As Dialog1
        ' Button1 uses Show, so this returns at once and the dialog's fields can then be filled
        ' in.
        MyProject.Forms.Form1.Button1.PerformClick()
        Dim dialog As Dialog1 = MyProject.Forms.Dialog1
        dialog.TextBox1.Text = share
        ' A letter of Nothing leaves no item selected, which is the missing-letter case.
        dialog.ListBox1.SelectedItem = letter
        ' Any box that OK opens is answered inside this call, so Captions is complete when it
        ' returns.
        dialog.OK_Button.PerformClick()
        Return dialog
    End Function

    Private Function Rows() As List(Of String)
        Dim found As New List(Of String)
        For Each item As ListViewItem In MyProject.Forms.Form1.ListView1.Items
            found.Add(item.Text & " " & item.SubItems(1).Text)
        Next
        Return found
    End Function

    <Fact>
    Public Sub AShareOnAHostThatAnswersBecomesARowAndTheDialogCloses()
        Dim dialog As Dialog1 = AddDrive("\\localhost\users", "H:")
        Assert.Empty(Captions)
        Assert.Equal({"\\localhost\users H:"}, Rows())
        Assert.True(dialog.IsDisposed)
    End Sub

    ' \\host\share is covered above; a path without the leading \\ pings its first part, a bare
    ' name pings the whole text. Pinging any other part would prompt and, answered No, add nothing.
    <Theory>
    <InlineData("localhost\users")>
    <InlineData("localhost")>
    Public Sub ThePartBeforeTheShareIsPinged(ByVal share As String)
        AddDrive(share, "K:")
        Assert.Empty(Captions)
        Assert.Equal({share & " K:"}, Rows())
    End Sub

    <Theory>
    <InlineData("", "H:")>
    <InlineData("\\localhost\users", Nothing)>
    Public Sub AMissingShareOrLetterIsAnErrorThatAddsNothing(ByVal share As String, ByVal letter As String)
        Dim dialog As Dialog1 = AddDrive(share, letter)
        Assert.Equal({"Add drive, error"}, Captions)
        Assert.Empty(Rows())
        Assert.True(dialog.Visible)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub AHostThatCannotBeFoundIsAddedOnlyOnYes(ByVal choice As DialogResult)
        ' Yes adds the drive anyway; No leaves the dialog open with nothing added.
        Answer = choice
        Dim dialog As Dialog1 = AddDrive("\\nohost.invalid\users", "H:")
        Assert.Equal({"Add Drive, Warning"}, Captions)
        If choice = DialogResult.Yes Then
            Assert.Equal({"\\nohost.invalid\users H:"}, Rows())
            Assert.True(dialog.IsDisposed)
        Else
            Assert.Empty(Rows())
            Assert.True(dialog.Visible)
        End If
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutARow()
        MyProject.Forms.Form1.Button1.PerformClick()
        Dim dialog As Dialog1 = MyProject.Forms.Dialog1
        dialog.TextBox1.Text = "\\localhost\users"
        dialog.Cancel_Button.PerformClick()
        Assert.Empty(Rows())
        Assert.True(dialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheScriptMapsEachRowInTheListsOrder()
        AddDrive("\\localhost\users\%username%", "H:")
        AddDrive("localhost\apps", "G:")
        ' A new GUID name means no earlier file can be read back.
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".bat")
        MyProject.Forms.Form1.SaveFileDialog1.FileName = file
        ' With OK, AnswerBox presses the save box's AcceptButton, which saves to the FileName set
        ' above.
        Answer = DialogResult.OK
        MyProject.Forms.Form1.Button2.PerformClick()
        ' Each row becomes "net use letter "share"" plus CRLF, in list order, and %username% is
        ' written unexpanded for the batch file to resolve.
        Assert.Equal("net use H: ""\\localhost\users\%username%""" & vbCrLf & "net use G: ""localhost\apps""" & vbCrLf, System.IO.File.ReadAllText(file))
    End Sub

End Class
