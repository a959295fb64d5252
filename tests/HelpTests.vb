Public Class HelpTests

    <Fact>
    Sub HelpOpensTheCurrentLanguagesHelpFile()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "evaludump-help-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim viewer As String = IO.Path.Combine(dir, "viewer"), log As String = IO.Path.Combine(dir, "opened")
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & log & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            Dim form As DisplayEvaluDump = StartBehindCheck()
            form.ButtonHelp.PerformClick()
            Assert.True(WaitFor(Function() IO.File.Exists(log)))
            evalumain.setLanguage("ES")
            form.ButtonHelp.PerformClick()
            Assert.True(WaitFor(Function() IO.File.ReadAllLines(log).Length = 2))
        Finally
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
