Namespace My

    Partial Friend Class MyApplication

        ' The connection-string globals are set here, before login opens any connection.
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            SetConnections()
        End Sub

    End Class

End Namespace
