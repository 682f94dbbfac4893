' Starts the program as a user does (its own Main, with the arguments after "--") and answers its
' dialogs as a user would, printing what it sees. Options before "--": key=, mode= (ALL or
' FILE_READ), word=, interval=, action= (run, help or close), pause= (the page to pause on).
Imports System.IO
Imports System.Reflection

Module Driver

    ''' <summary>
    ''' Holds the options given before "--" as name to value; each argument is split at its first
    ''' "=" only, so a value may contain "=".
    ''' </summary>
    Private ReadOnly opts As New Dictionary(Of String, String)
    Private ReadOnly visibleForms As New HashSet(Of Form)
    ''' <summary>
    ''' Holds the last text printed for each kind, so Print writes a line only when that text
    ''' changes between ticks.
    ''' </summary>
    Private ReadOnly lastLine As New Dictionary(Of String, String)
    ''' <summary>
    ''' started means Form1 was filled in once, paused means the pause was done, and closeMain means
    ''' Form1 is closed at its next tick alone.
    ''' </summary>
    Private started, paused, closeMain As Boolean
    ''' <summary>
    ''' Counts the ticks left before resuming; -1 means no resume is pending. At 20 ticks of 100 ms
    ''' the wait is about two seconds.
    ''' </summary>
    Private resumeIn As Integer = -1

    <STAThread()>
    Sub Main(ByVal args As String())
        ' Without "--", IndexOf gives -1: Take(-1) yields no options and Skip(0) passes every
        ' argument to the program.
        Dim split As Integer = Array.IndexOf(args, "--")
        For Each arg As String In args.Take(split)
            Dim kv() As String = arg.Split(New Char() {"="c}, 2)
            opts(kv(0)) = kv(1)
        Next
        ' A WinForms timer on this STA thread ticks once the program's own message loop runs, so
        ' the driver needs no thread of its own.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
        ' Invokes the program's entry point on this same thread, with the arguments after "--".
        GetType(CollectUserToolForYaplog.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {args.Skip(split + 1).ToArray()})
    End Sub

    Private Function Opt(ByVal name As String) As String
        Return If(opts.ContainsKey(name), opts(name), "")
    End Function

    Private Sub Print(ByVal kind As String, ByVal text As String)
        If lastLine.ContainsKey(kind) AndAlso lastLine(kind) = text Then Return
        lastLine(kind) = text
        Console.WriteLine(kind & ": " & text)
    End Sub

    Private Function Find(ByVal f As Form, ByVal name As String) As Control
        ' Searches nested controls too; (0) throws when no control has the name, and Tick catches
        ' and prints that.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Sub Click(ByVal f As Form, ByVal button As Control)
        ' BeginInvoke defers the click, so Tick finishes its pass over the forms before the click
        ' and any modal dialog it opens run.
        f.BeginInvoke(New MethodInvoker(AddressOf CType(button, Button).PerformClick))
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Only visible forms count; alone is true when a single form is visible, meaning no dialog
        ' is open over Form1.
        Dim forms() As Form = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToArray()
        For Each f As Form In forms
            ' Add is true on the first tick a form is seen visible. The intersection after the
            ' loop drops hidden forms, so a form shown again counts as new.
            Dim isNew As Boolean = visibleForms.Add(f)
            Try
                Answer(f, isNew, forms.Length = 1)
            Catch ex As Exception
                Console.WriteLine("driver: " & ex.Message)
            End Try
        Next
        visibleForms.IntersectWith(forms)
    End Sub

    Private Sub Answer(ByVal f As Form, ByVal isNew As Boolean, ByVal alone As Boolean)
        Select Case f.GetType().Name
            Case "FormLicense"
                ' This is answered on every tick the form stays visible; Print collapses the
                ' repeated label text to one line.
                Print("FormLicense", Find(f, "LabelText").Text)
                Find(f, "TextBoxCode").Text = Opt("key")
                Click(f, Find(f, "ButtonOK"))
            Case "Form2"
                If isNew Then Console.WriteLine("Form2")
                ' Only FILE_READ is forced; otherwise the buttons keep what Form2 loaded from the
                ' settings.
                If Opt("mode") = "FILE_READ" Then CType(Find(f, "RadioButtonFileRead"), RadioButton).Checked = True
                Click(f, Find(f, "ButtonOK"))
            Case "FormLicenseSleep"
                If isNew Then Console.WriteLine("FormLicenseSleep")
            Case "FormHelp"
                Print("FormHelp", Find(f, "TextBox1").Text.Split(ControlChars.Cr)(0))
                Click(f, Find(f, "ButtonClose"))
                closeMain = True
            Case "MessageBoxForm"
                ' The message text is read by reflection from the private field msgbox_text; the
                ' first button then dismisses the box.
                If isNew Then Console.WriteLine("message: " & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).ToString())
                Click(f, f.Controls.OfType(Of Button)().First())
            Case "Form1"
                Print("title", f.Text)
                If alone Then AnswerForm1(f)
        End Select
    End Sub

    Private Sub AnswerForm1(ByVal f As Form)
        If closeMain Then
            ' The close is deferred with BeginInvoke, so it runs after this tick.
            f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
        ElseIf Not started Then
            started = True
            Dim interval As NumericUpDown = CType(Find(f, "NumericUpDown1"), NumericUpDown)
            Console.WriteLine("interval: " & interval.Value)
            ' The interval is printed before any change, so output shows the value the program
            ' loaded, such as 20 saved by an earlier run.
            If Opt("interval") <> "" Then interval.Value = CDec(Opt("interval"))
            If Opt("word") <> "" Then Find(f, "TextBox1").Text = Opt("word")
            Select Case Opt("action")
                Case "run" : Click(f, Find(f, "Button1"))
                Case "help" : Click(f, Find(f, "Button4"))
                Case "close" : closeMain = True
            End Select
        ElseIf Not paused AndAlso Opt("pause") <> "" AndAlso f.Text.EndsWith("Page:" & Opt("pause")) Then
            ' 一時中止, then, once the current page is done, keep the saved list and 実行/再開.
            paused = True
            Click(f, Find(f, "Button2"))
            ' After 20 ticks of 100 ms, about two seconds, the list is copied and Button1 resumes
            ' the run.
            resumeIn = 20
        ElseIf resumeIn > 0 Then
            resumeIn -= 1
        ElseIf resumeIn = 0 Then
            resumeIn = -1
            ' File.Copy throws if UserList.paused.txt already exists; each test's new folder keeps
            ' that from happening.
            File.Copy("UserList.txt", "UserList.paused.txt")
            Click(f, Find(f, "Button1"))
        End If
    End Sub

End Module
