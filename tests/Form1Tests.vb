' Drives VBMoveControl's jobs on a real X display: the program started with mono, and Form1
' clicked with the modifier keys really held through xdotool.
Public Class Form1Tests

    ' Runs a command to its end and returns what it printed.
    Private Shared Function Run(fileName As String, arguments As String) As String
        ' Standard output can only be redirected when shell execute is off.
        Dim info As New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using command = Process.Start(info)
            ' Reading to the end before waiting keeps the child from blocking on a full output
            ' pipe.
            Dim output = command.StandardOutput.ReadToEnd()
            command.WaitForExit()
            ' Trimming drops the trailing newline, so a single result can be passed straight on as
            ' a window id.
            Return output.Trim()
        End Using
    End Function

    ' Pumps this thread's window messages until the condition holds, for at most twenty seconds.
    Private Shared Sub PumpUntil(condition As Func(Of Boolean))
        Dim deadline = Date.Now.AddSeconds(20)
        ' DoEvents lets the form handle pending input and timer ticks between checks.
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Checking once more turns a timeout into a failed test instead of a silent return.
        Assert.True(condition())
    End Sub

    ' Clicks the button; a timer closes any window the click opens, and tells whether one opened.
    Private Shared Function ClickOpensDialog(button As Button) As Boolean
        Dim opened = False
        ' The timer starts before the click because a modal box keeps PerformClick from returning;
        ' its Tick still runs inside the box's message loop.
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' ToList takes a snapshot, since closing a form changes
                                        ' OpenForms.
                                        For Each other In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot button.FindForm()).ToList()
                                            opened = True
                                            other.Close()
                                        Next
                                    End Sub
            closer.Start()
            button.PerformClick()
        End Using
        ' A click that opens nothing returns at once and the timer is disposed, so the result is
        ' False.
        Return opened
    End Function

    ' Holds the modifier key on the form's window while the action runs, and releases it after.
    Private Shared Sub Holding(key As String, form As Form, action As Action)
        ' Focus must land on this form before the key goes down, or another window gets it.
        Run("xdotool", "windowfocus --sync " & form.Handle.ToInt64())
        Run("xdotool", "keydown " & key)
        Try
            ' The key press arrives asynchronously, so the action waits until WinForms reports a
            ' modifier.
            PumpUntil(Function() Control.ModifierKeys <> Keys.None)
            action()
        Finally
            ' Releasing in Finally keeps a failed assertion from leaving the key held for later
            ' tests.
            Run("xdotool", "keyup " & key)
            PumpUntil(Function() Control.ModifierKeys = Keys.None)
        End Try
    End Sub

    <Fact>
    Public Sub StartShowsForm1WithButton1()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VBMoveControl.exe")
        ' The anchored pattern matches only windows titled exactly Form1.
        Dim shownForm1s = Function() Run("xdotool", "search --onlyvisible --name ^Form1$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Form1 windows already shown beforehand are excluded, so only the new program's window is
        ' found.
        Dim before = shownForm1s()
        Dim window As String = Nothing
        Using program = Process.Start("mono", """" & exe & """")
            Try
                PumpUntil(Function()
                              window = shownForm1s().Except(before).FirstOrDefault()
                              Return window IsNot Nothing
                          End Function)
                ' The -tree listing prints child window names in quotes.
                Assert.Contains("""Button1""", Run("xwininfo", "-tree -id " & window))
                Assert.False(program.HasExited)
            Finally
                ' The program is killed even when an assertion fails.
                program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ClickWithoutAltShowsMessageBoxAndLeavesButton()
        Using form As New Form1()
            form.Show()
            Dim button = CType(form.Controls("Button1"), Button)
            Dim start = button.Location
            Assert.True(ClickOpensDialog(button))
            Holding("ctrl", form, Sub() Assert.True(ClickOpensDialog(button)))
            Assert.Equal(start, button.Location)
        End Using
    End Sub

    <Fact>
    Public Sub AltClickMovesButtonOneCornerClockwise()
        Using form As New Form1()
            form.Show()
            Dim button = CType(form.Controls("Button1"), Button)
            ' With a client width of 300 and a button width of 75, right is 300 − 87 = 213,
            ' leaving a 12-pixel margin.
            Dim right = form.ClientSize.Width - (12 + button.Width)
            Dim bottom = form.ClientSize.Height - (12 + button.Height)
            Holding("alt", form, Sub()
                                     ' After four Alt-clicks the button is expected back at (12,
                                     ' 12).
                                     For Each corner In {New Point(right, 12), New Point(right, bottom), New Point(12, bottom), New Point(12, 12)}
                                         Assert.False(ClickOpensDialog(button))
                                         Assert.Equal(corner, button.Location)
                                     Next
                                 End Sub)
        End Using
    End Sub
End Class
