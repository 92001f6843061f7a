Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Supplies the default FrmMain instance as the window the application framework starts
        ''' with.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.FrmMain
        End Sub
    End Class
End Namespace
