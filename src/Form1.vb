' Manages save files for one game in the current user's local save folder: it lists them, shows
' their details, imports outside files into the folder, copies or overwrites between the folder
' and a selected file, deletes them, and toggles their read-only flag. Form1_Load builds savePath
' once, and every handler reads it. Button4_Click serves as the shared refresh routine, so other
' handlers call it directly with Nothing arguments. Selecting a list entry puts that file's full
' path in TextBox4, and the copy, delete, lock and folder-opening actions then work on that path.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' The caller passes a buffer and its size, and the API writes the user name into it followed
    ''' by a null character.
    ''' </summary>
    Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    ''' <summary>
    ''' Declared without a type, so it is an Object; it holds the save folder path with a trailing
    ''' backslash once Form1_Load has run.
    ''' </summary>
    Dim savePath = Nothing
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '读取用户名
        Dim username As String = New String(Chr(32), 50)
        Dim buflen As Integer = 50
        GetUserName(username, buflen)
        '初始路径
        savePath = "C:\Users\" + Strings.Left(username, InStr(username, Chr(0)) - 1) + "\appdata\locallow\Supermarket_Together\save\"
        ' The form is made visible before the message box below so it shows behind that box.
        Me.Visible = True
        '尝试强制创建游戏主目录
        System.IO.Directory.CreateDirectory("C:\Users\" + Strings.Left(username, InStr(username, Chr(0)) - 1) + "\appdata\locallow\Supermarket_Together")
        If My.Computer.FileSystem.DirectoryExists(savePath) = False Then
            MsgBox("目录不存在！您可能未安装或运行过该游戏，过一会儿再来试试吧~" + vbCrLf + "目录：" & savePath, MsgBoxStyle.Exclamation, "路径错误 - 游戏存档管理工具")
        Else
            Call Button4_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Takes a size in KB and reports it in the largest unit that reaches 1. Assigning the Double
    ''' from "/" to an Integer rounds it, so 1536 KB gives 2 MB, 3072 KB gives 3 MB and 500 KB stays
    ''' at 500 KB.
    ''' </summary>
    Function GetFileSize(iFileSizeKB As Long) As String
        Dim iMBCount As Integer
        Dim iGBCount As Integer
        If iFileSizeKB >= 1024 Then
            iMBCount = iFileSizeKB / 1024
            If iMBCount >= 1024 Then
                iGBCount = iMBCount / 1024
            End If
        End If
        If iGBCount > 0 Then
            Return iGBCount.ToString + " GB"
        ElseIf iMBCount > 0 Then
            Return iMBCount.ToString + " MB"
        Else
            Return iFileSizeKB.ToString + " KB"
        End If
    End Function
    ''' <summary>
    ''' Clears the detail fields and the selection label, then probes save-0.data through
    ''' save-255.data. Any file numbered outside that range never appears in the list.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ListBox1.Items.Clear()
        TextBox1.Text = "-"
        TextBox2.Text = "-"
        TextBox3.Text = "-"
        TextBox4.Text = "-"
        Label6.Visible = False
        For countid = 0 To 255
            If My.Computer.FileSystem.FileExists(savePath & "save-" & countid & ".data") = True Then
                ListBox1.Items.Add("save-" + CStr(countid) + ".data")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clearing the list can raise this event with nothing selected, and the Count check makes that
    ''' a no-op.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndices.Count > 0 Then
            TextBox4.Text = savePath & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString
            Label6.Visible = True
            ' The number shown is the list position plus one, not the number in the file name.
            ' With only save-0 and save-3 present, the second entry shows as number 2.
            Label6.Text = "当前选中：存档" + CStr(ListBox1.SelectedIndices(0) + 1) + "号"
            If My.Computer.FileSystem.FileExists(TextBox4.Text) = False Then
                ' If the file disappeared after the list was built, the list is rebuilt instead of
                ' reading its details.
                Call Button4_Click(Nothing, Nothing)
            Else
                TextBox1.Text = My.Computer.FileSystem.GetFileInfo(TextBox4.Text).LastWriteTime
                ' Length is in bytes and is rounded to whole KB, so 1500 bytes becomes 1 KB before
                ' GetFileSize picks a unit.
                Dim iFileSizeKB As Integer = New FileInfo(TextBox4.Text).Length / 1024.0
                TextBox2.Text = GetFileSize(iFileSizeKB)
                If My.Computer.FileSystem.GetFileInfo(TextBox4.Text).IsReadOnly = True Then
                    TextBox3.Text = "已锁定"
                Else
                    TextBox3.Text = "未锁定"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports an outside file into the save folder under its own file name.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New OpenFileDialog
        f.Filter = "存档数据文件|*.data"
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                If My.Computer.FileSystem.FileExists(savePath & Path.GetFileName(f.FileName)) = True Then
                    If MsgBox("已存在有相同文件名存档，是否覆盖？注意，原有文件将丢失且无法复原！", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, "是否载入？ - 游戏存档管理工具") = MsgBoxResult.Ok Then

                        ' The read-only bit is cleared first because File.Delete fails on a
                        ' read-only file. The delete is needed because CopyFile without the
                        ' overwrite flag fails when the target exists.
                        Dim att As FileAttributes = File.GetAttributes(savePath & Path.GetFileName(f.FileName))
                        File.SetAttributes(savePath & Path.GetFileName(f.FileName), att And Not FileAttributes.ReadOnly)
                        File.Delete(savePath & Path.GetFileName(f.FileName))

                        My.Computer.FileSystem.CopyFile(f.FileName, savePath & Path.GetFileName(f.FileName))
                        MsgBox("存档成功载入，请自行开始游戏，存档在游戏主菜单中加载！" + vbCrLf + "请关闭游戏后重试！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")
                    End If
                Else
                    My.Computer.FileSystem.CopyFile(f.FileName, savePath & Path.GetFileName(f.FileName))
                    MsgBox("存档成功载入，请自行开始游戏，存档在游戏主菜单中加载！" + vbCrLf + "请关闭游戏后重试！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")
                End If
                ' Runs after either branch, including when the user cancels, so the list always
                ' shows the folder's current contents.
                Call Button4_Click(Nothing, Nothing)
            Catch ex As Exception
                MsgBox("载入存档时出现错误：" + ex.Message, MsgBoxStyle.Critical, "文件写入错误 - 游戏存档管理工具")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected file, via TextBox4, to a name in the save folder formed by putting
    ''' "\save-" in front of the list entry, asking first if that name already exists.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox1.SelectedIndices.Count < 1 Then
            MsgBox("请先选择一个存档！", MsgBoxStyle.Exclamation, "文件不存在 - 游戏存档管理工具")
            Exit Sub
        End If
        Try
            Dim username As String = New String(Chr(32), 50)
            Dim buflen As Integer = 50
            GetUserName(username, buflen)
            '尝试强制创建游戏主目录
            System.IO.Directory.CreateDirectory("C:\Users\" + Strings.Left(username, InStr(username, Chr(0)) - 1) + "\appdata\locallow\Supermarket_Together")
            If My.Computer.FileSystem.FileExists(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString) = True Then
                If MsgBox("已存在有相同存档名的存档，是否覆盖？注意，原有文件将丢失且无法复原！", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, "是否另存为？ - 游戏存档管理工具") = MsgBoxResult.Ok Then

                    Dim att As FileAttributes = File.GetAttributes(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString)
                    File.SetAttributes(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString, att And Not FileAttributes.ReadOnly)
                    File.Delete(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString)

                    My.Computer.FileSystem.CopyFile(TextBox4.Text, savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString)
                    MsgBox("成功创建存档！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")
                End If
            Else
                My.Computer.FileSystem.CopyFile(TextBox4.Text, savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString)
                MsgBox("成功创建存档！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")
            End If

        Catch ex As Exception
            ' The list is rebuilt before the error message, so the selection and detail fields are
            ' reset.
            Call Button4_Click(Nothing, Nothing)
            MsgBox("创建存档时出现错误：" + ex.Message, MsgBoxStyle.Critical, "文件写入错误 - 游戏存档管理工具")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the save-folder file named from the list entry with an "\save-" prefix onto the path
    ''' in TextBox4, so it runs in the opposite direction from Button2.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If ListBox1.SelectedIndices.Count < 1 Then
            MsgBox("请先选择一个存档！", MsgBoxStyle.Exclamation, "文件不存在 - 游戏存档管理工具")
            Exit Sub
        End If
        ' The source is checked before the confirmation, so the user is not asked about a copy
        ' that cannot happen.
        If My.Computer.FileSystem.FileExists(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString) = False Then
            MsgBox("起始选中的存档在游戏目录下并不存在！", MsgBoxStyle.Exclamation, "文件不存在 - 游戏存档管理工具")
            Exit Sub
        End If
        Try
            If MsgBox("您即将以游戏内存档覆盖外部存档，是否确定操作？注意，原有文件将丢失且无法复原！", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, "是否覆盖？ - 游戏存档管理工具") = MsgBoxResult.Ok Then
                If My.Computer.FileSystem.FileExists(TextBox4.Text) = True Then


                    ' As in the import, the existing target must be made writable and removed
                    ' before CopyFile, or the copy fails.
                    Dim att As FileAttributes = File.GetAttributes(TextBox4.Text)
                    File.SetAttributes(TextBox4.Text, att And Not FileAttributes.ReadOnly)
                    File.Delete(TextBox4.Text)

                    My.Computer.FileSystem.CopyFile(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString, TextBox4.Text)
                    MsgBox("成功覆盖！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")
                Else

                    My.Computer.FileSystem.CopyFile(savePath & "\save-" & ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString, TextBox4.Text)
                    MsgBox("成功覆盖！", MsgBoxStyle.Information, "存档已生效 - 游戏存档管理工具")

                End If

            End If
        Catch ex As Exception
            MsgBox("覆盖存档时出现错误：" + ex.Message, MsgBoxStyle.Critical, "文件写入错误 - 游戏存档管理工具")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the file in TextBox4 after confirmation. The read-only bit is cleared first so that
    ''' locked saves can also be removed.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If ListBox1.SelectedIndices.Count < 1 Then
            MsgBox("请先选择一个存档！", MsgBoxStyle.Exclamation, "文件不存在 - 游戏存档管理工具")
            Exit Sub
        End If
        Try
            If MsgBox("即将执行删除操作，操作可能无法复原，是否确定操作？", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, "是否删除？ - 游戏存档管理工具") = MsgBoxResult.Ok Then
                If My.Computer.FileSystem.FileExists(TextBox4.Text) = True Then
                    Dim att As FileAttributes = File.GetAttributes(TextBox4.Text)
                    File.SetAttributes(TextBox4.Text, att And Not FileAttributes.ReadOnly)
                    File.Delete(TextBox4.Text)
                End If
                ' Refreshes even when the file was already gone, so the stale entry drops out of
                ' the list.
                Call Button4_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox("删除存档文件时出现错误：" + ex.Message, MsgBoxStyle.Critical, "文件写入错误 - 游戏存档管理工具")
        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If ListBox1.SelectedIndices.Count < 1 Then
            MsgBox("请先选择一个存档！", MsgBoxStyle.Exclamation, "文件不存在 - 游戏存档管理工具")
            Exit Sub
        End If
        Try
            ' Flips only the ReadOnly bit and keeps the other attributes. TextBox3 is updated
            ' directly rather than by refreshing, so the selection stays in place.
            If My.Computer.FileSystem.GetFileInfo(TextBox4.Text).IsReadOnly = True Then
                Dim att As FileAttributes = File.GetAttributes(TextBox4.Text)
                File.SetAttributes(TextBox4.Text, att And Not FileAttributes.ReadOnly)
                TextBox3.Text = "未锁定"
                MsgBox("存档 " + ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString + " 已解除只读！" + vbCrLf + "可以通过切换锁定状态的方式来锁定存档！", MsgBoxStyle.Information, "已解除只读 - 游戏存档管理工具")
            Else
                ' OR with ReadOnly sets the lock and leaves the file's other attribute bits
                ' unchanged.
                File.SetAttributes(TextBox4.Text, File.GetAttributes(TextBox4.Text) Or FileAttributes.ReadOnly)
                TextBox3.Text = "已锁定"
                MsgBox("存档 " + ListBox1.Items.Item(ListBox1.SelectedIndices(0)).ToString + " 已被设为只读！" + vbCrLf + "只读模式会导致存档无法被直接覆盖，另存为则不受影响！", MsgBoxStyle.Information, "已设为只读 - 游戏存档管理工具")
            End If
        Catch ex As Exception
            ' On failure, the list is rebuilt so that TextBox3 no longer shows a lock state that
            ' may be wrong.
            Call Button4_Click(Nothing, Nothing)
            MsgBox("切换存档锁定状态时出现错误：" + ex.Message, MsgBoxStyle.Critical, "文件写入错误 - 游戏存档管理工具")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the whole save folder in Explorer, not just the selected file, and only does so once
    ''' an entry is selected.
    ''' </summary>
    Private Sub TextBox4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBox4.MouseDoubleClick
        If ListBox1.SelectedIndices.Count > 0 Then
            Process.Start("explorer.exe", savePath)
        End If
    End Sub
End Class
