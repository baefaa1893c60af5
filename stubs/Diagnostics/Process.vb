' Stand-in, compiled into the program: the framework's Process (held inside, found by name), with
' the members the program calls, except that a document or link started through the shell is
' handed to the desktop with xdg-open: Mono 6.8 finds xdg-open and then throws "Access denied"
' instead of running it (mono/mono#19836).
Namespace Global.System.Diagnostics

    Public Class Process
        Private Shared ReadOnly Framework As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")
        Private ReadOnly inner As Object

        Public Sub New()
            inner = Activator.CreateInstance(Framework)
        End Sub

        Private Sub New(inner As Object)
            Me.inner = inner
        End Sub

        Public Property StartInfo As ProcessStartInfo
            Get
                Return inner.StartInfo
            End Get
            Set(value As ProcessStartInfo)
                inner.StartInfo = value
            End Set
        End Property

        Public ReadOnly Property Id As Integer
            Get
                Return inner.Id
            End Get
        End Property

        Public Sub Kill()
            inner.Kill()
        End Sub

        Public Sub WaitForExit()
            inner.WaitForExit()
        End Sub

        Public Function Start() As Boolean
            Dim file = StartInfo.FileName
            If StartInfo.UseShellExecute AndAlso (file.Contains("://") OrElse (IO.File.Exists(file) AndAlso Not file.EndsWith(".exe"))) Then
                StartInfo.Arguments = """" & file & """"
                StartInfo.FileName = "xdg-open"
                StartInfo.UseShellExecute = False
            End If
            Return inner.Start()
        End Function

        Public Shared Function Start(fileName As String) As Process
            Dim p As New Process
            p.StartInfo.FileName = fileName
            p.Start()
            Return p
        End Function

        Public Shared Function GetProcessesByName(processName As String) As Process()
            Dim found As Object() = Framework.GetMethod("GetProcessesByName", {GetType(String)}).Invoke(Nothing, {processName})
            Return Array.ConvertAll(found, Function(p) New Process(p))
        End Function

        Public Shared Function GetProcessById(processId As Integer) As Process
            Return New Process(Framework.GetMethod("GetProcessById", {GetType(Integer)}).Invoke(Nothing, {processId}))
        End Function

    End Class

End Namespace
