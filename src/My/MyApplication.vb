Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' Builds mFrmH0535MT as the main form the application framework runs.
            Me.MainForm = New mFrmH0535MT
        End Sub
    End Class
End Namespace
