''' <summary>
''' Checks that Help hands the current language's help file to the viewer named by the help-viewer
''' environment variable, here a script that logs each argument it receives. Switching to ES changes
''' the path opened, and both files beside the program must begin with the four-byte ITSF signature.
''' </summary>
Public Class HelpTests

    <Fact>
    Sub HelpOpensTheCurrentLanguagesHelpFile()
        Dim viewer As String = RecordingScript("viewer"), log As String = viewer & ".log"
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            Dim form As DisplayEvaluDump = StartBehindCheck()
            form.ButtonHelp.PerformClick()
            Assert.True(WaitFor(Function() IO.File.Exists(log)))
            evalumain.setLanguage("ES")
            form.ButtonHelp.PerformClick()
            ' Waits for the second line, since the viewer runs as a separate process.
            Assert.True(WaitFor(Function() IO.File.ReadAllLines(log).Length = 2))
        Finally
            ' Cleared in Finally so the variable does not outlive this test.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
        Dim opened() As String = IO.File.ReadAllLines(log)
        Assert.Equal({Application.StartupPath & "/ZenvodorFunc_en.chm", Application.StartupPath & "/ZenvodorFunc_sp.chm"}, opened)
        Dim programDir As String = IO.Path.GetDirectoryName(GetType(DisplayEvaluDump).Assembly.Location)
        For Each name As String In {"ZenvodorFunc_en.chm", "ZenvodorFunc_sp.chm"}
            Dim head(3) As Byte
            Using file As IO.FileStream = IO.File.OpenRead(IO.Path.Combine(programDir, name))
                file.Read(head, 0, 4)
            End Using
            Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(head))
        Next
    End Sub

End Class
