<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: a data folder to work on, the main window made and loaded as the program
''' makes it (My.Forms), and answers to the message boxes that a job shows.
''' </summary>
Public Module Helpers
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>A new data folder; each memo is "category\title|text" and gets a .dmt and a .set.</summary>
    Public Function NewDataFolder(ByVal ParamArray memos() As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "wbtest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim n As Integer = 0
        For Each memo As String In memos
            Dim parts() As String = memo.Split("|"c)
            Dim categ As String = Path.Combine(folder, parts(0).Split("\"c)(0))
            Directory.CreateDirectory(categ)
            If parts(0).Contains("\") Then
                n += 1
                Dim name As String = Path.Combine(categ, "2026121500000" & n)
                Dim rtb As New RichTextBox With {.Text = If(parts.Length > 1, parts(1), "")}
                SaveRichText(rtb, name & ".dmt")
                File.WriteAllLines(name & ".set", {"Title=" & parts(0).Split("\"c)(1), "Tags="}, Text.Encoding.UTF8)
            End If
        Next
        Return folder
    End Function

    ''' <summary>Writes the settings that point at folder, then makes, shows and loads frmMain.</summary>
    Public Function StartMain(ByVal folder As String) As frmMain
        SettingData = New SettingDt With {.DataFolder = folder}
        mainClosing = False ' as in a new process: an earlier test's main window set it on closing
        WriteSettings()
        Dim main As frmMain = WelbeBex.My.MyProject.Forms.frmMain
        main.Show()
        Pump(300)
        Return main
    End Function

    ''' <summary>Closes the main window as the user does (settings and orders are written), then removes Setting.dat.</summary>
    Public Sub CloseMain()
        WelbeBex.My.MyProject.Forms.frmMain.Close()
        Pump(100)
        File.Delete(Path.Combine(Application.StartupPath, "Setting.dat"))
    End Sub

    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>
    ''' Runs action; every message box it opens is closed with answer and its text added to Messages.
    ''' </summary>
    Public Sub Answering(ByVal answer As DialogResult, ByVal action As Action)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If box.GetType().Name = "MessageBoxForm" Then
                                           Dim field = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           Messages.Add(CStr(field.GetValue(box)))
                                           box.DialogResult = answer
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>Clicks the link text in box as the user does.</summary>
    Public Sub ClickLink(ByVal box As RichTextBox, ByVal text As String)
        GetType(RichTextBox).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New LinkClickedEventArgs(text)})
    End Sub

    ''' <summary>
    ''' Runs action with an xdg-open of the test's own first on PATH, which records the target it gets, and
    ''' returns the targets recorded (each start runs apart, so it waits up to 5 s for the first).
    ''' </summary>
    Public Function Opened(ByVal action As Action) As String()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "wbopen" & Guid.NewGuid().ToString("N"))
        Dim record As String = Path.Combine(dir, "record")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> '" & record & "'" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & Path.Combine(dir, "xdg-open") & """") With {.UseShellExecute = False}).WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            action()
            Dim until As Date = Now.AddSeconds(5)
            Do Until File.Exists(record) OrElse Now > until
                Pump(50)
            Loop
            Pump(100)
            Return If(File.Exists(record), File.ReadAllLines(record), New String() {})
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(dir, True)
        End Try
    End Function

    ''' <summary>
    ''' Runs action; every form of type T that it shows (a dialog of the program) is handed once to answer,
    ''' which fills it in and closes it.
    ''' </summary>
    Public Sub Answering(Of T As Form)(ByVal answer As Action(Of T), ByVal action As Action)
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each shown As T In Application.OpenForms.OfType(Of T)().ToArray()
                                       If shown.Visible AndAlso Not answered.Contains(shown) Then
                                           answered.Add(shown)
                                           answer(shown)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub
End Module
