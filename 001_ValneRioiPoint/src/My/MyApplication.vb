' Handles exceptions the application framework reports as unhandled by keeping the application
' running and showing the exception text in a message box.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Errors raised inside this handler are ignored so they cannot escape it.
            On Error Resume Next
            e.ExitApplication = False
            MsgBox("Unhandled exception: " & e.Exception.ToString(), MsgBoxStyle.OkOnly, Nothing)
        End Sub

    End Class

End Namespace
