''' <summary>
''' Exercises saving and loading of the expression and user-function lists through the main window's
''' buttons, each test starting from a fresh window and parser via StartBehindCheck. Boxes answers
''' the confirmation and error message boxes from its queue in order, falling back to OK, while
''' OnDialog fills each file dialog through Choose or cancels it. The radio buttons decide which
''' list Save, Save As and Load act on, and each list keeps its own file once saved. With change
''' tracking on, Load asks before replacing a modified list, and Exit asks about each modified list,
''' user functions first.
''' </summary>
Public Class DiskTests

    <Fact>
    Sub SaveAsAndSaveWriteTheListOneItemALine()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim works As String = TempFile(), users As String = TempFile()
        Dim dialogs As Integer = 0
        AddItem(form, "1+1")
        AddItem(form, "2*3")
        Using boxes As New Boxes()
            ' The same handler serves both lists: the radio button checked when the dialog opens
            ' decides which temporary file is chosen, and the counter shows whether a dialog
            ' appeared at all.
            boxes.OnDialog = Sub(f)
                                 dialogs += 1
                                 Choose(f, If(form.RBSelectExpression.Checked, works, users))
                             End Sub
            form.ButtonSaveAs.PerformClick()
            Assert.Equal("1+1" & vbCrLf & "2*3" & vbCrLf, IO.File.ReadAllText(works))
            ' A successful Save As clears the expressions' modified flag.
            Assert.False(evalumain._workExpressions.MustSave)

            AddItem(form, "3+3")
            ' Save reuses the path remembered from Save As, so no dialog opens and the count below
            ' stays at 1.
            form.ButtonSave.PerformClick()
            Assert.Equal("1+1" & vbCrLf & "2*3" & vbCrLf & "3+3" & vbCrLf, IO.File.ReadAllText(works))
            Assert.Equal(1, dialogs)

            form.RBSelectUserFunction.Checked = True
            AddItem(form, "f(x)=x+1")
            AddItem(form, "k=2")
            ' The user-function list has no file yet, so Save falls back to a dialog, the second
            ' one.
            form.ButtonSave.PerformClick()
            Assert.Equal("f(x)=x+1" & vbCrLf & "k=2" & vbCrLf, IO.File.ReadAllText(users))
            Assert.False(evalumain._userExpressions.MustSave)
            Assert.Equal(2, dialogs)
        End Using
    End Sub

    <Fact>
    Sub LoadReplacesTheListAfterAskingAndKeepsItWhenTheFileIsInvalid()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim saved As String = TempFile(), invalid As String = TempFile("7+7", "a;b")
        Dim path As String = Nothing, dialogs As Integer = 0
        AddItem(form, "5*5")
        AddItem(form, "6+1")
        ' The queued answers line up with the three save questions below: Yes followed by a
        ' cancelled dialog, then Cancel, then No; the error box for the invalid file finds the
        ' queue empty and gets OK.
        Using boxes As New Boxes(DialogResult.Yes, DialogResult.Cancel, DialogResult.No)
            boxes.OnDialog = Sub(f)
                                 dialogs += 1
                                 If path Is Nothing Then f.DialogResult = DialogResult.Cancel Else Choose(f, path)
                             End Sub
            ' Yes, then Cancel in the save-as dialog: nothing is saved, so nothing is loaded.
            form.ButtonLoad.PerformClick()
            Assert.Equal(1, dialogs)
            Assert.True(evalumain._workExpressions.MustSave)

            path = saved
            form.ButtonSaveAs.PerformClick()
            AddItem(form, "1+1")

            ' Cancel at the question keeps the modified three-item list and opens no dialog.
            form.ButtonLoad.PerformClick()
            Assert.Equal(3, form.ListBoxWorkPack.Items.Count)
            ' No discards the changes and the open dialog loads the saved file; evaluating 5*5
            ' shows the parser received the loaded expressions too.
            form.ButtonLoad.PerformClick()
            Assert.Equal({"5*5", "6+1"}, form.ListBoxWorkPack.Items.Cast(Of String)().ToArray())
            Assert.Equal("25", Calculate(form, "5*5"))

            path = invalid
            ' The freshly loaded list is unmodified, so no question comes; the semicolon line
            ' makes the load fail, and its error box is the fourth text.
            form.ButtonLoad.PerformClick()
            Assert.Equal({"The expressions list has been modified. Save changes?",
                          "The expressions list has been modified. Save changes?",
                          "The expressions list has been modified. Save changes?",
                          "Cannot open file. Syntax error or invalid contents"}, boxes.Texts.ToArray())
        End Using
        ' A failed load leaves both the shown list and the parser's copy as they were.
        Assert.Equal({"5*5", "6+1"}, form.ListBoxWorkPack.Items.Cast(Of String)().ToArray())
        Assert.Equal("7", Calculate(form, "6+1"))
    End Sub

    <Fact>
    Sub WithoutTrackChangesLoadAsksNothing()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim file As String = TempFile("f(x)=x*10", "k=4")
        ' With tracking off, Load replaces the modified user-function list without any question.
        form.CheckBoxTrackChanges.Checked = False
        form.RBSelectUserFunction.Checked = True
        AddItem(form, "g(x)=1")
        Using boxes As New Boxes()
            boxes.OnDialog = Sub(f) Choose(f, file)
            form.ButtonLoad.PerformClick()
            Assert.Empty(boxes.Texts)
        End Using
        Assert.Equal({"f(x)=x*10", "k=4"}, form.ListBoxUserFuncs.Items.Cast(Of String)().ToArray())
        form.RBSelectExpression.Checked = True
        AddItem(form, "f(k)")
        ' f(4) = 4*10 = 40 shows that the loaded definitions, not the discarded g, reach the
        ' parser.
        Assert.Equal("40", Calculate(form, "f(k)"))
    End Sub

    <Fact>
    Sub ExitAsksToSaveEachModifiedListAndCancelKeepsRunning()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim users As String = TempFile("f(x)=x")
        Using boxes As New Boxes(DialogResult.Cancel)
            boxes.OnDialog = Sub(f) Choose(f, users)
            form.RBSelectUserFunction.Checked = True
            form.ButtonLoad.PerformClick()
            AddItem(form, "k=1")
            form.RBSelectExpression.Checked = True
            AddItem(form, "1+1")
            ' Cancel at the first question asks nothing more.
            form.ButtonExit.PerformClick()
            Assert.Equal({"The list of user functions has been modified. Save changes?"}, boxes.Texts.ToArray())
        End Using
        ' A save that fails shows its error and keeps running.
        IO.File.Delete(users)
        ' A directory at the file's path makes the save fail; the two texts are the question and
        ' the save error, and no question about expressions follows.
        IO.Directory.CreateDirectory(users)
        Using boxes As New Boxes(DialogResult.Yes)
            form.ButtonExit.PerformClick()
            Assert.Equal(2, boxes.Texts.Count)
        End Using
        IO.Directory.Delete(users)
        Using boxes As New Boxes(DialogResult.Yes, DialogResult.Cancel)
            ' Yes saves the functions to their file; the expressions are still asked about.
            form.ButtonExit.PerformClick()
            Assert.Equal({"The list of user functions has been modified. Save changes?",
                          "The expressions list has been modified. Save changes?"}, boxes.Texts.ToArray())
        End Using
        Assert.Equal("f(x)=x" & vbCrLf & "k=1" & vbCrLf, IO.File.ReadAllText(users))
        ' Each Cancel answer left the window open.
        Assert.False(form.IsDisposed)
    End Sub

End Class
