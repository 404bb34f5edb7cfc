Namespace My
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.游戏存档管理工具__SupermarketTogether_多人超市_.Form1
        End Sub
    End Class
End Namespace
