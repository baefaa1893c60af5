Imports System.Data.SqlClient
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
        ' the approval list's own sheet (enrapp1 marks an online one, as a click on the list clears it)
        MiveZa.enrapp1.feeon = 0
        Answer = "OK"
        Typed = Nothing
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        FreeGarbage()
        StartWatch()
    End Sub

    ''' <summary>Frees now, while this thread waits, what the screens closed so far left to the GC (their fonts, images,
    ''' regions): libgdiplus is not safe for the finalizer thread freeing GDI+ objects while this thread makes or paints
    ''' others (a double free or a corrupted heap in GdipDeleteFont or GdipCombineRegionRect).</summary>
    Public Sub FreeGarbage()
        GC.Collect()
        GC.WaitForPendingFinalizers()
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

    ''' <summary>Runs SQL on the program's database, its values as @p0, @p1 …, and returns its rows.</summary>
    Public Function Query(sql As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using cn As New SqlConnection(CStr(MiveZa.global1.CN1))
            Using cmd As New SqlCommand(sql, cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        Return dt
    End Function

    Public Sub Exec(sql As String, ParamArray values() As Object)
        Query(sql, values)
    End Sub

    ''' <summary>The first cell of the rows, as text ("" when there is none).</summary>
    Public Function Scalar(sql As String, ParamArray values() As Object) As String
        Dim dt = Query(sql, values)
        Return If(dt.Rows.Count = 0, "", Convert.ToString(dt.Rows(0)(0)))
    End Function

    Public Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The menu item of that name, at any depth.</summary>
    Public Function MenuItem(items As ToolStripItemCollection, name As String) As ToolStripMenuItem
        For Each i In items.OfType(Of ToolStripMenuItem)()
            If i.Name = name Then Return i
            Dim inner = MenuItem(i.DropDownItems, name)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks the menu item of that name in the form's MenuStrip1.</summary>
    Public Sub Click(f As Form, item As String)
        MenuItem(CType(f.Controls.Find("MenuStrip1", True)(0), MenuStrip).Items, item).PerformClick()
        Pump(500)
    End Sub

    ''' <summary>A small picture of one colour, as the bytes of an image file.</summary>
    Public Function Picture(color As Drawing.Color, format As Drawing.Imaging.ImageFormat) As Byte()
        Using bmp As New Drawing.Bitmap(60, 40), g = Drawing.Graphics.FromImage(bmp), ms As New IO.MemoryStream()
            g.Clear(color)
            bmp.Save(ms, format)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>A property of an object, public or not.</summary>
    Public Function Member(o As Object, name As String) As Object
        Return o.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>The shell's default instance (My.Forms.Eform1), which the screens host themselves in.</summary>
    Public Function Shell() As Form
        Return DefaultForm("Eform1")
    End Function

    ''' <summary>Answers the VB input box titled <paramref name="title"/> with <paramref name="text"/> until stopped.</summary>
    Public Function AnswerInputBox(title As String, text As String) As Timer
        Return AnswerInputBoxes(Function(x) x.Text = title, text)
    End Function

    ''' <summary>Answers the VB input box whose prompt contains <paramref name="prompt"/> with <paramref name="text"/> until stopped.</summary>
    Public Function AnswerInputBoxAsking(prompt As String, text As String) As Timer
        Return AnswerInputBoxes(Function(x) x.Controls.OfType(Of Label).Any(Function(l) l.Text.Contains(prompt)), text)
    End Function

    Private Function AnswerInputBoxes(asked As Func(Of Form, Boolean), text As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each box In Application.OpenForms.Cast(Of Form).Where(asked).ToList()
                                   box.Controls.OfType(Of TextBox).First().Text = text
                                   box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

End Module
