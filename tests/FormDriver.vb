<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens BugZapperForm as the program does, in a working directory of its own that holds copies of
''' the files the form reads, then raises its events and reads its fields by reflection.
''' </summary>
Module FormDriver

    ''' <summary>
    ''' Non-public instance members: the form's private fields and timer properties, and the
    ''' protected On methods of Form and Timer that the helpers invoke.
    ''' </summary>
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Sub UseTempDirectory()
        ' Each form gets a fresh random folder, so a test that rewrites top_scores.dat never
        ' touches another test's copy or the files beside the test binaries.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        For Each name As String In {"background.bmp", "zap.wav", "game_over.wav", "top_scores.dat"}
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), IO.Path.Combine(folder, name))
        Next
        ' Relative names such as top_scores.dat now resolve in this folder. The working directory
        ' is shared by the whole process, which is why the assembly turns off parallel tests.
        Environment.CurrentDirectory = folder
    End Sub

    Function OpenForm() As BugZapperForm
        UseTempDirectory()
        Dim form As New BugZapperForm
        form.Show()
        Return form
    End Function

    ''' <summary>Opens the form and presses Enter during the intro.</summary>
    Function StartGame() As BugZapperForm
        Dim form As BugZapperForm = OpenForm()
        Press(form, Keys.Enter)
        Return form
    End Function

    ''' <summary>Ends the game with the given score through the game loop's own game over path.</summary>
    Sub EndGame(ByVal form As BugZapperForm, ByVal score As String)
        SetField(form, "numberzapped", score)
        SetField(form, "gameOver", True)
        Tick(form, "GameLoopTimer")
    End Sub

    Function Field(ByVal form As BugZapperForm, ByVal name As String) As Object
        ' An array comes back as the form's own array object, so a test holding one sees later
        ' ticks change it. Integer and Boolean values come back as boxed copies and must be read
        ' again.
        Return GetType(BugZapperForm).GetField(name, Hidden).GetValue(form)
    End Function

    Sub SetField(ByVal form As BugZapperForm, ByVal name As String, ByVal value As Object)
        GetType(BugZapperForm).GetField(name, Hidden).SetValue(form, value)
    End Sub

    Function Timer(ByVal form As BugZapperForm, ByVal name As String) As Timer
        Return CType(GetType(BugZapperForm).GetProperty(name, Hidden).GetValue(form), Timer)
    End Function

    Sub Tick(ByVal form As BugZapperForm, ByVal timerName As String, Optional ByVal times As Integer = 1)
        For i As Integer = 1 To times
            ' OnTick runs the Tick handlers at once, whether or not the timer is enabled, so a
            ' test steps the game without waiting on the clock.
            GetType(Timer).GetMethod("OnTick", Hidden).Invoke(Timer(form, timerName), {EventArgs.Empty})
        Next
    End Sub

    Sub Raise(ByVal form As BugZapperForm, ByVal handler As String, ByVal e As EventArgs)
        GetType(Form).GetMethod(handler, Hidden).Invoke(form, {e})
    End Sub

    Sub Press(ByVal form As BugZapperForm, ByVal key As Keys)
        Raise(form, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Sub Release(ByVal form As BugZapperForm, ByVal key As Keys)
        Raise(form, "OnKeyUp", New KeyEventArgs(key))
    End Sub

    Sub TypeText(ByVal form As BugZapperForm, ByVal text As String)
        For Each c As Char In text
            Raise(form, "OnKeyPress", New KeyPressEventArgs(c))
        Next
    End Sub

    Function Paint(ByVal form As BugZapperForm) As Bitmap
        Dim screen As New Bitmap(1024, 768)
        Using g As Graphics = Graphics.FromImage(screen)
            ' The form paints into an off-screen bitmap the size of its client area, so tests can
            ' read pixels without a visible window.
            GetType(BugZapperForm).GetMethod("OnPaint", Hidden).Invoke(form, {New PaintEventArgs(g, New Rectangle(0, 0, 1024, 768))})
        End Using
        Return screen
    End Function
End Module
