Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The main form is Form1's default instance, which paramClass and Dialog3 read as Form1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RALBEDOR.Form1
        End Sub
    End Class
End Namespace
