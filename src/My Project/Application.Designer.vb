Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MiniSlots_Mod_Installer.Form1
        End Sub
    End Class
End Namespace
