''' <summary>
''' Starts the program's login as its launcher does (this process's arguments are USER PASSWORD),
''' after the same start-up step as the program, prints each message box it shows, and stops.
''' </summary>
Public Module LoginRun

    Public Sub Main(args As String())
        MiveZa.global1.SetConnections()
        Ui.StartWatch()
        Dim form As New MiveZa.login()
        Dim stopper As New Timer With {.Interval = 15000}
        AddHandler stopper.Tick, Sub() Application.Exit()
        stopper.Start()
        Application.Run(form)
        For Each m In Ui.Messages
            Console.WriteLine("MSG: " & m)
        Next
        Console.WriteLine("HOME: " & Application.OpenForms.OfType(Of MiveZa.Home).Any().ToString())
    End Sub

    ''' <summary>Runs this program as a child process and returns what it printed.</summary>
    Public Function Run(user As String, password As String) As String
        Return Ui.Run("mono", """" & GetType(LoginRun).Assembly.Location & """ " & user & " " & password)
    End Function

End Module
