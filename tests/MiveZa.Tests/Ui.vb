Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: answers the program's modal message boxes and keeps their texts, and sets the
''' globals that login sets before a test opens a screen behind it.
''' </summary>
Public Module Ui

    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The button a message box is answered with (its text, e.g. "OK", "Yes", "No").</summary>
    Public Answer As String = "OK"
    ''' <summary>When set, answers each VB input box: given its title and prompt, the text to type before OK.</summary>
    Public Typed As Func(Of String, String)
    Private WithEvents Watch As Timer

    Private WatchThread As Threading.Thread

    ''' <summary>Starts answering on this thread (a window timer ticks on the thread that made it).</summary>
    Public Sub StartWatch()
        Messages.Clear()
        If WatchThread IsNot Threading.Thread.CurrentThread Then
            Watch?.Stop()
            Watch = New Timer With {.Interval = 100}
            Watch.Start()
            WatchThread = Threading.Thread.CurrentThread
        End If
    End Sub

    Private Sub Watch_Tick(sender As Object, e As EventArgs) Handles Watch.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Typed IsNot Nothing AndAlso f.GetType() Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox).Any() Then
                Dim prompt = f.Text & " " & String.Join(" ", f.Controls.OfType(Of Label).Select(Function(l) l.Text))
                f.Controls.OfType(Of TextBox).First().Text = Typed(prompt)
                f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            End If
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f))
            Messages.Add(If(text, f.Text))
            Dim button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
            If button Is Nothing Then button = f.Controls.OfType(Of Button).First()
            button.PerformClick()
        Next
    End Sub

    ''' <summary>Sets the connection strings and what login sets for a signed-in user, after closing
    ''' what an earlier test left open.</summary>
    Public Sub SignIn(Optional actype As String = "L3")
        MiveZa.global1.SetConnections()
        MiveZa.global1.DEFAULTUSER = "10001"
        MiveZa.global1.DEFAULTRCCODE = "HY"
        MiveZa.global1.CENTRES = "*"
        MiveZa.global1.ACTYPE = actype
        MiveZa.global1.SPLR = ""
        MiveZa.global1.STRNO = "36ABCDE1234F1Z5"
        MiveZa.global1.DEFAULTCOMPANY = "FL"
        MiveZa.global1.STRATE = 18D
        MiveZa.global1.clearvarirables()
        MiveZa.global1.EnrollmentExport = False : MiveZa.global1.BankMIS_Vs_Payment = False
        MiveZa.global1.current_screen = "" : MiveZa.global1.REPORTNUMBER = 0
        Answer = "OK"
        Typed = Nothing
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        StartWatch()
    End Sub

    ''' <summary>Lets queued window messages and timers run.</summary>
    Public Sub Pump(Optional ms As Integer = 200)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Runs a program of this machine and returns what it printed (the program's own
    ''' System.Diagnostics.Process stand-in hides the framework's from the tests by name).</summary>
    Public Function Run(tool As String, args As String) As String
        Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process").GetMethod("Start", {GetType(ProcessStartInfo)}).Invoke(Nothing, {info})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ''' <summary>The text of a PDF (pdftotext).</summary>
    Public Function PdfText(path As String) As String
        Return Run("pdftotext", "-layout """ & path & """ -")
    End Function

End Module
