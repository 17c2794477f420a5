' All tests drive Module1's one Form1, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainTests
    ' Starts the program as it starts itself, doing a step a timer tick while Main runs; a step that returns False is tried again.
    Private Shared Sub Run(ParamArray steps As Func(Of Boolean)())
        Dim done = 0, ticks = 0, failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Try
                                       ticks += 1
                                       If steps(done)() Then done += 1
                                       If done = steps.Length Then timer.Stop()
                                       If ticks = 100 Then Throw New TimeoutException("step " & done)
                                   Catch ex As Exception
                                       failure = ex
                                       timer.Stop()
                                       For Each f In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                           f.Close()
                                       Next
                                   End Try
                               End Sub
        timer.Start()
        Module1.Main()
        timer.Dispose()
        If failure IsNot Nothing Then Throw failure
        Assert.Equal(steps.Length, done)
    End Sub

    ' Clicks a skin button from the message loop, as a user does, so that a dialog it opens doesn't hold up the timer.
    Private Shared Function Click(form As Form, id As String) As Boolean
        form.BeginInvoke(New Action(AddressOf CType(form.Controls(id), Button).PerformClick))
        Return True
    End Function

    ' The main window's state as the window manager set it on the X server.
    Private Shared Function WindowState() As String
        Return Process.Start(New ProcessStartInfo("xprop", "-name Form1 WM_STATE") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
    End Function

    <Fact>
    Sub StartShowsTheSkinnedMainWindow()
        Run(Function()
                Assert.True(fForm.Visible)
                Assert.Equal({"Information", "Minimize", "Button 503", "Close"}, fForm.Controls.Cast(Of Control).Select(Function(c) c.Text))
                fForm.Close()
                Return True
            End Function)
    End Sub

    <Fact>
    Sub InformationOpensAndClosesItsDialog()
        Dim dialog As Form = Nothing
        Run(Function() Click(fForm, "501"),
            Function()
                dialog = Application.OpenForms.OfType(Of Information).Single()
                Return dialog.Visible AndAlso Click(dialog, "601")
            End Function,
            Function()
                Assert.True(dialog.IsDisposed)
                Assert.True(fForm.Visible)
                Return Click(fForm, "504")
            End Function)
    End Sub

    <Fact>
    Sub MinimizeIconifiesTheMainWindow()
        Run(Function() WindowState().Contains("Normal") AndAlso Click(fForm, "502"),
            Function() WindowState().Contains("Iconic") AndAlso Click(fForm, "504"))
    End Sub

    <Fact>
    Sub CloseEndsTheProgram()
        Run(Function() Click(fForm, "504"))
        Assert.False(fForm.Visible)
    End Sub
End Class
