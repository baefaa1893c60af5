' Walks every menu item on Home and checks that each one opens its screen without error, using the
' globals that login sets for a user who can see every menu. `Items` flattens the menu tree, and
' `HasClick` keeps only the items that have a Click handler attached. The single test clicks each
' item in turn. A thread-exception hook, the message log and a timer that cancels dialogs together
' turn every failure into a labelled line. Between items, the windows the click opened are closed,
' so each click starts from the same set of open forms.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' A walk over Home's menus: every item with a Click handler and no sub-items opens its screen
''' without an exception or an "Exc:" message, with the globals login sets for a user who sees all menus.
''' </summary>
Public Class HomeMenuTests

    ''' <summary>
    ''' Flattens the menu tree depth-first: each item comes just before all of its descendants at
    ''' any depth. Entries that are not `ToolStripMenuItem`, such as separators, are skipped along
    ''' with anything under them.
    ''' </summary>
    Private Shared Function Items(list As ToolStripItemCollection) As IEnumerable(Of ToolStripMenuItem)
        Return list.OfType(Of ToolStripMenuItem)().SelectMany(Function(i) {i}.Concat(Items(i.DropDownItems)))
    End Function

    ''' <summary>
    ''' Reads the protected `Component.Events` list by reflection and looks up the Click key stored
    ''' in a private static field of `ToolStripItem`. Either of two field names is accepted, and
    ''' `First` throws if neither is present. A non-Nothing entry means at least one handler is
    ''' attached.
    ''' </summary>
    Private Shared Function HasClick(item As ToolStripItem) As Boolean
        Dim key = GetType(ToolStripItem).GetFields(BindingFlags.Static Or BindingFlags.NonPublic).First(Function(f) f.Name = "ClickEvent" OrElse f.Name = "EventClick")
        Dim events = CType(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(item), EventHandlerList)
        Return events(key.GetValue(Nothing)) IsNot Nothing
    End Function

    ' Regn. Analysis downloads the archive that the database server's own job puts on the FTP host
    ' (sp_fillpreresult3); that server job is not here, so the item is left out of the walk.
    Private Const PreResult = "PreResultAnalysisToolStripMenuItem"

    <Fact>
    Public Sub EveryMenuItemOpensItsScreen()
        Ui.SignIn()
        ' Fixed values for the user and the menu list, so that screens read the same globals as
        ' after a real login.
        MiveZa.global1.DEFAULTUSER = "14044"
        MiveZa.global1.SPLR = "UPI,ENM,SMSD,MIS,BAX,FUP,XAO,XED,XID"
        Dim stamp = DateTime.Now
        ' the test result's date is read from the registration number (its characters 10 to 15, ddMMyy)
        Dim regno = "26HY041" & stamp.ToString("HHddMMyymmss")
        ' Inserts a selected registration so that screens asking for a registration number find
        ' one. The second value drops the first 6 characters of the number, so the stored id is
        ' "S" followed by "1" and the 12 stamp digits.
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex, currentclass, candidatemobile, " &
             "candidatemailid, address, city, pin, state, regcentre, result, regdate) VALUES (@p0, @p1, 'Kiran Rao', 'Mohan Rao', " &
             "'2011-05-04', 'M', '09', '9876500011', 'kiran@example.com', '1 Lake Road', 'Hyderabad', '500001', 'Telangana', 'HY', 'SEL', NOW())",
             regno, "S" & regno.Substring(6))
        Dim eno = NewEnrolment(regno, "HY26", "S")
        ' Answers every input prompt. The checks run in order: prompts that mention enrollment
        ' (any case) get the enrolment number, date prompts get today as ddMMyyyy, slip or account
        ' prompts get "1", and anything else gets the registration number.
        Ui.Typed = Function(prompt)
                       If prompt.ToLower().Contains("enrollment") Then Return eno
                       If prompt.Contains("Date") Then Return stamp.ToString("ddMMyyyy")
                       If prompt.Contains("Slip") OrElse prompt.Contains("A/c") Then Return "1"
                       Return regno
                   End Function
        Dim failures As New List(Of String)
        ' Exceptions raised inside UI event handlers are sent to `Application.ThreadException`
        ' rather than to the `Try` below, so they are collected here as well.
        Dim thrown As Threading.ThreadExceptionEventHandler = Sub(s, e) failures.Add("(event) " & e.Exception.GetType().Name & ": " & e.Exception.Message)
        AddHandler Application.ThreadException, thrown
        Dim home = DefaultHome()
        home.Show()
        Ui.Pump()
        Dim strip = home.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First()
        Dim all = Items(strip.Items).ToList()
        ' Login normally disables items the user lacks. Enabling all of them lets `PerformClick`
        ' run every handler.
        all.ForEach(Sub(i) i.Enabled = True)
        ' A snapshot of the forms open before the walk. Anything outside it was opened by a click
        ' and is closed afterwards.
        Dim before = Application.OpenForms.Cast(Of Form).ToList()
        ' Modal dialogs would block `PerformClick`. Every 200 ms this timer sets Cancel on any
        ' open form of type `DialogForm`, which closes a modal form and lets the click return.
        Dim dialogs As New Timer With {.Interval = 200}
        AddHandler dialogs.Tick, Sub()
                                     For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                         f.DialogResult = DialogResult.Cancel
                                     Next
                                 End Sub
        dialogs.Start()
        Try
            ' Only leaf items with a handler are clicked. Exit is excluded because it would end
            ' the run.
            For Each item In all.Where(Function(i) i.DropDownItems.Count = 0 AndAlso HasClick(i) AndAlso i.Name <> "ExitToolStripMenuItem" AndAlso i.Name <> PreResult)
                Ui.Messages.Clear()
                ' Marks where this item's failures begin, so that only the new entries get the
                ' item's name and text as a prefix.
                Dim count = failures.Count
                Try
                    item.PerformClick()
                    Ui.Pump(1500)
                Catch ex As Exception
                    ' Keeps the first stack frame inside the program's namespace, which points at
                    ' the screen that threw.
                    failures.Add(ex.GetType().Name & ": " & ex.Message & " " & ex.StackTrace.Split(Chr(10)).FirstOrDefault(Function(l) l.Contains("MiveZa.")))
                End Try
                ' A shown message counts as a failure when it contains "Exc", "xception" (catching
                ' either case of Exception), "PROCEDURE" or "doesn't exist".
                failures.AddRange(Ui.Messages.Where(Function(m) m.Contains("Exc") OrElse m.Contains("xception") OrElse m.Contains("PROCEDURE") OrElse m.Contains("doesn't exist")))
                For i = count To failures.Count - 1
                    failures(i) = item.Name & " (" & item.Text & "): " & failures(i)
                Next
                ' Only top-level windows are closed here. Screens placed inside Home's panels stay
                ' until the final dispose loop.
                For Each f In Application.OpenForms.Cast(Of Form).Except(before).Where(Function(x) x.TopLevel).ToList()
                    f.Close()
                Next
                Ui.Pump(100)
                ' Collects garbage between items, so forms released by one click do not pile up
                ' across the whole walk.
                Ui.FreeGarbage()
            Next
        Finally
            ' Restores the shared prompt hook and event handler, so later tests in the same
            ' process do not inherit them.
            Ui.Typed = Nothing
            RemoveHandler Application.ThreadException, thrown
            dialogs.Dispose()
            home.Close()
            ' Disposes every form opened during the walk, including hosted ones that were not
            ' top-level.
            For Each f In Application.OpenForms.Cast(Of Form).Except(before).ToList()
                f.Dispose()
            Next
        End Try
        ' Fails with every collected line, each prefixed by its menu item, so one run reports all
        ' the broken items.
        Assert.True(failures.Count = 0, String.Join(Environment.NewLine, failures))
    End Sub

End Class
