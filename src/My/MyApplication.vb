Imports WinFormsApplication = System.Windows.Forms.Application

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Keeps the program running until its last form closes, as ShutDownStyle asks: the main
        ''' window closes and reopens when the language changes. Mono's run-time would end the
        ''' program with the first main window whatever ShutDownStyle says.
        ''' </summary>
        Protected Overrides Sub OnRun()
            OnCreateMainForm()
            MainForm.Show()
            AddHandler WinFormsApplication.Idle, AddressOf ExitAfterLastForm
            WinFormsApplication.Run()
        End Sub

        Private Sub ExitAfterLastForm(ByVal sender As Object, ByVal e As EventArgs)
            ' Only shown forms count: Mono keeps some hidden ones open, such as the print
            ' preview's "PrintingDialog", which would keep the program running with no window.
            If Not WinFormsApplication.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible) Then
                RemoveHandler WinFormsApplication.Idle, AddressOf ExitAfterLastForm
                WinFormsApplication.ExitThread()
            End If
        End Sub

    End Class

End Namespace
