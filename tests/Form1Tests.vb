' Drives Form1 as a user does: saves on disk, the form shown, buttons pressed, dialogs answered.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The save folder is built from the current user name under the user's profile. Every test
    ''' writes into this same folder, which the form is expected to read. Dispose does not remove
    ''' it, so files from earlier tests can still be there.
    ''' </summary>
    Private ReadOnly saveDir As String = "C:\Users\" & Environment.UserName & "\appdata\locallow\Supermarket_Together\save\"
    Private ReadOnly form As New Form1
    ''' <summary>
    ''' The timer polls every 50 ms for a modal dialog. While a dialog opened by Show or
    ''' PerformClick blocks the test inside its own message loop, that loop still raises Tick, which
    ''' lets Reply close the dialog.
    ''' </summary>
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly captions As New List(Of String)
    ''' <summary>
    ''' Holds the replies queued by Answer. Each dialog takes one reply, in the order the dialogs
    ''' appear, and unused replies carry over to later dialogs in the same test.
    ''' </summary>
    Private ReadOnly pending As New Queue(Of Object)
    ''' <summary>
    ''' Each test instance gets a new random temp folder. It is made the current directory so
    ''' relative names such as "save-7.data" resolve inside it.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(work)
        Directory.SetCurrentDirectory(work)
        AddHandler timer.Tick, AddressOf Reply
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
        form.Dispose()
        ' The recursive delete removes what tests placed in the temp folder, such as the external
        ' save-7.data.
        Directory.Delete(work, True)
    End Sub

    ' Lays down save files in the game's save folder, each holding its own name.
    Private Sub Saves(ParamArray names As String())
        Directory.CreateDirectory(saveDir)
        For Each name In names
            ' Each file's content equals its name so a later copy can be traced. For example, the
            ' copy checked in SaveAsCopiesToCopyName must contain "save-4.data".
            File.WriteAllText(saveDir & name, name)
        Next
    End Sub

    ' Answers the dialogs that open next, in order: a DialogResult presses that button, a String
    ' is typed as the file name and opened.
    Private Sub Answer(ParamArray replies As Object())
        ' Replies are only queued here, because the dialogs exist only after the next Show or
        ' Press.
        Array.ForEach(replies, AddressOf pending.Enqueue)
    End Sub

    ' Records each open dialog's caption and answers it; one not expected is cancelled.
    Private Sub Reply(sender As Object, e As EventArgs)
        ' Only a modal form other than the tested one counts as a dialog, and the first one found
        ' is taken.
        Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot form AndAlso f.Modal)
        If dialog Is Nothing Then Return
        captions.Add(dialog.Text)
        ' When the queue is empty, the reply is Cancel. An unexpected dialog is therefore closed
        ' instead of hanging, and its caption is still recorded for the asserts.
        Dim reply = If(pending.Count > 0, pending.Dequeue(), DialogResult.Cancel)
        If TypeOf reply Is String Then
            ' The first combo box with DropDown style is treated as the editable name field. The
            ' typed path is then accepted through the dialog's default button.
            dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = reply
            dialog.AcceptButton.PerformClick()
        Else
            ' Setting DialogResult on a modal form closes it, and ShowDialog returns that value.
            dialog.DialogResult = reply
        End If
    End Sub

    Private Function Items() As String()
        Return Control(Of ListBox)("ListBox1").Items.Cast(Of String).ToArray()
    End Function

    Private Function Control(Of T As Control)(name As String) As T
        ' The lookup searches only the form's direct children by name. A name that is present but
        ' holds the wrong type makes CType throw.
        Return CType(form.Controls(name), T)
    End Function

    ' Presses the button that carries this caption, as a user picks it by its text.
    Private Sub Press(caption As String)
        ' Single throws if no button, or more than one, carries this exact text.
        form.Controls.OfType(Of Button).Single(Function(b) b.Text = caption).PerformClick()
    End Sub

    Private Sub ShowAndSelect(index As Integer)
        form.Show()
        ' The index is set after Show, so the list has already been filled when the selection
        ' changes.
        Control(Of ListBox)("ListBox1").SelectedIndex = index
    End Sub

    <Fact>
    Public Sub StartListsSavesInOrder()
        Saves("save-10.data", "save-2.data", "save-256.data", "other.data")
        form.Show()
        ' The expected order is numeric: 2 comes before 10, although text order would put
        ' "save-10" first. The result also leaves out save-256.data and other.data.
        Assert.Equal({"save-2.data", "save-10.data"}, Items())
    End Sub

    <Fact>
    Public Sub StartWithoutSaveFolderWarns()
        Answer(DialogResult.OK)
        form.Show()
        Assert.Equal({"路径错误 - 游戏存档管理工具"}, captions)
        Assert.Empty(Items())
    End Sub

    <Fact>
    Public Sub RefreshRescansAndClearsDetails()
        Saves("save-1.data", "save-2.data")
        ShowAndSelect(0)
        File.Delete(saveDir & "save-2.data")
        Saves("save-5.data")
        Press("刷新列表")
        Assert.Equal({"save-1.data", "save-5.data"}, Items())
        ' After the refresh, the details box shows "-" and the selection label is hidden.
        Assert.Equal("-", Control(Of TextBox)("TextBox4").Text)
        Assert.False(Control(Of Label)("Label6").Visible)
    End Sub

    <Fact>
    Public Sub SelectShowsDetails()
        Saves("save-3.data")
        Dim save = saveDir & "save-3.data"
        ' This overwrites the file with 2048 zero bytes, which is expected to display as "2 KB".
        File.WriteAllBytes(save, New Byte(2047) {})
        File.SetLastWriteTime(save, #2026-01-02 03:04:05#)
        File.SetAttributes(save, FileAttributes.ReadOnly)
        ShowAndSelect(0)
        Assert.Equal(CStr(#2026-01-02 03:04:05#), Control(Of TextBox)("TextBox1").Text)
        Assert.Equal("2 KB", Control(Of TextBox)("TextBox2").Text)
        Assert.Equal("已锁定", Control(Of TextBox)("TextBox3").Text)
        Assert.Equal(save, Control(Of TextBox)("TextBox4").Text)
        Assert.Equal("当前选中：存档1号", Control(Of Label)("Label6").Text)
    End Sub

    <Fact>
    Public Sub ImportCopiesAndReplacesOnlyAfterOk()
        Dim external = Path.GetFullPath("save-7.data")
        File.WriteAllText(external, "new")
        Saves("save-1.data")
        form.Show()
        ' Replies are used in order: the path goes to the file dialog, then OK goes to the dialog
        ' that follows.
        Answer(external, DialogResult.OK)
        Press("外部存档载入")
        Assert.Equal("new", File.ReadAllText(saveDir & "save-7.data"))
        Assert.Equal({"save-1.data", "save-7.data"}, Items())

        File.WriteAllText(saveDir & "save-7.data", "old")
        File.SetAttributes(saveDir & "save-7.data", FileAttributes.ReadOnly)
        ' Because save-7.data now exists and is read-only, answering Cancel leaves its content
        ' "old".
        Answer(external, DialogResult.Cancel)
        Press("外部存档载入")
        Assert.Equal("old", File.ReadAllText(saveDir & "save-7.data"))
        ' Two OKs this time let the import overwrite the read-only file.
        Answer(external, DialogResult.OK, DialogResult.OK)
        Press("外部存档载入")
        Assert.Equal("new", File.ReadAllText(saveDir & "save-7.data"))
    End Sub

    <Fact>
    Public Sub SaveAsCopiesToCopyName()
        Saves("save-4.data")
        ShowAndSelect(0)
        Answer(DialogResult.OK)
        Press("以游戏内存档另存")
        ' saveDir already ends in a backslash, so the separator is doubled, which Windows path
        ' handling accepts. The copy's name is "save-" followed by the original name.
        Assert.Equal("save-4.data", File.ReadAllText(saveDir & "\save-save-4.data"))
        Assert.Equal({"存档已生效 - 游戏存档管理工具"}, captions)
    End Sub

    <Fact>
    Public Sub RestoreOverwritesFromCopyOrWarns()
        Saves("save-1.data", "save-2.data")
        File.WriteAllText(saveDir & "\save-save-1.data", "copy")
        ShowAndSelect(0)
        Answer(DialogResult.OK, DialogResult.OK)
        Press("覆盖另存为")
        Assert.Equal("copy", File.ReadAllText(saveDir & "save-1.data"))

        ' The second save has no "save-save-2.data" copy, so a warning is expected and the file
        ' must stay unchanged.
        Control(Of ListBox)("ListBox1").SelectedIndex = 1
        captions.Clear()
        Answer(DialogResult.OK)
        Press("覆盖另存为")
        Assert.Equal({"文件不存在 - 游戏存档管理工具"}, captions)
        Assert.Equal("save-2.data", File.ReadAllText(saveDir & "save-2.data"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesReadOnlySave()
        Saves("save-1.data", "save-2.data")
        File.SetAttributes(saveDir & "save-1.data", FileAttributes.ReadOnly)
        ShowAndSelect(0)
        Answer(DialogResult.OK)
        Press("删除")
        Assert.False(File.Exists(saveDir & "save-1.data"))
        Assert.Equal({"save-2.data"}, Items())
    End Sub

    <Fact>
    Public Sub LockToggles()
        Saves("save-1.data")
        ShowAndSelect(0)
        ' Two OKs are queued, one for the dialog each press opens.
        Answer(DialogResult.OK, DialogResult.OK)
        Press("解锁 / 锁定")
        Assert.True(New FileInfo(saveDir & "save-1.data").IsReadOnly)
        Assert.Equal("已锁定", Control(Of TextBox)("TextBox3").Text)
        Press("解锁 / 锁定")
        Assert.False(New FileInfo(saveDir & "save-1.data").IsReadOnly)
        Assert.Equal("未锁定", Control(Of TextBox)("TextBox3").Text)
    End Sub

    <Fact>
    Public Sub GetFileSizeShowsLargestUnitRounded()
        ' The worked values fit a size given in KB and rounded to the largest unit. 1536 / 1024 =
        ' 1.5, which becomes "2 MB", and 1048575 is just under 1024², which becomes "1 GB".
        Assert.Equal("1023 KB", form.GetFileSize(1023))
        Assert.Equal("2 MB", form.GetFileSize(1536))
        Assert.Equal("1 GB", form.GetFileSize(1048575))
    End Sub

    <Fact>
    Public Sub ButtonWithNothingSelectedWarns()
        Saves("save-1.data")
        form.Show()
        Answer(DialogResult.OK)
        ' With no item selected, the press should warn and leave save-1.data on disk.
        Press("删除")
        Assert.Equal({"文件不存在 - 游戏存档管理工具"}, captions)
        Assert.True(File.Exists(saveDir & "save-1.data"))
    End Sub
End Class
