Namespace My

    ' Makes principal the main form; with MyType WindowsForms the compiler supplies Sub Main.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SCOPIE.principal
        End Sub
    End Class
End Namespace
