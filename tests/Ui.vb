''' <summary>
''' Drives the program the way its users do, behind the licence check that the stand-in refuses.
''' </summary>
Module Ui

    ''' <summary>
    ''' Does what main does after checkParserDLL, on a clean parser, and shows the real main window.
    ''' </summary>
    Function StartBehindCheck() As DisplayEvaluDump
        If evalumain._mainForm IsNot Nothing Then evalumain._mainForm.Dispose()
        evalumain.setLanguage("EN")
        evalumain._bTrackSaved = True
        rdxapi.rxDeleteAllPacks()
        rdxapi.rxDeleteAllFunctions()

        evalumain._deriData = New DerivativeData
        evalumain._inteData = New IntegrationData
        evalumain._builtInMng = New BuiltInMng()
        evalumain._workExpressions = New WorkExpression()
        evalumain._userExpressions = New UserExpression()
        evalumain._diskOper = New DiskOper()
        evalumain._operExpressions = New OperExpression()
        evalumain._workExpressions.initialize()
        evalumain._mainForm = New DisplayEvaluDump()
        evalumain._callbackEvaluator = AddressOf evalumain.myCallbackEvaluator
        evalumain._mainForm.Show()
        Application.DoEvents()
        Return evalumain._mainForm
    End Function

    ''' <summary>Raises a protected On... handler of a control, as a user action would.</summary>
    Sub Raise(ByVal ctrl As Control, ByVal handler As String, ByVal e As EventArgs)
        ctrl.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {e})
    End Sub

    Sub PressEnter(ByVal ctrl As Control)
        Raise(ctrl, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Pumps events until the condition holds; False when it never did.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>Selects a native function or constant in its category.</summary>
    Sub SelectNative(ByVal form As DisplayEvaluDump, ByVal category As Integer, ByVal name As String)
        form.ListBoxBuiltInTypes.SelectedIndex = category
        form.ListBoxBuiltInFunc.SelectedIndex = form.ListBoxBuiltInFunc.Items.IndexOf(name)
    End Sub

    ''' <summary>Types an expression into the editor and presses New.</summary>
    Sub AddItem(ByVal form As DisplayEvaluDump, ByVal text As String)
        form.TextBoxInputExpression.Text = text
        form.ButtonAddWorkFunc.PerformClick()
    End Sub

    ''' <summary>Selects the expression and presses Calculate; returns the result box once idle.</summary>
    Function Calculate(ByVal form As DisplayEvaluDump, ByVal expression As String) As String
        form.ListBoxWorkPack.SelectedIndex = form.ListBoxWorkPack.Items.IndexOf(expression)
        form.ButtonEvaluate.PerformClick()
        Assert.True(WaitFor(Function() form.ButtonEvaluate.Text = "Calculate"), "evaluation did not end")
        Return form.TextBoxResult.Text
    End Function

End Module

''' <summary>
''' Answers the modal boxes and dialogs that open while it lives: a Timer's Tick runs inside their
''' modal loop. Message boxes are recorded and answered in order; other dialogs go to OnDialog.
''' </summary>
Class Boxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Public OnDialog As Action(Of Form)
    Private ReadOnly _answers As Queue(Of DialogResult)
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Sub New(ParamArray answers() As DialogResult)
        _answers = New Queue(Of DialogResult)(answers)
        _timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
                f.DialogResult = If(_answers.Count > 0, _answers.Dequeue(), DialogResult.OK)
            ElseIf f.Modal AndAlso OnDialog IsNot Nothing Then
                OnDialog(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub

End Class

Module FileDialogs

    ''' <summary>Types the path into an open file dialog and presses its Save or Open button.</summary>
    Sub Choose(ByVal dialog As Form, ByVal path As String)
        For Each c As Control In dialog.Controls
            If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
        Next
        For Each c As Control In dialog.Controls
            If TypeOf c Is Button AndAlso (c.Text = "Save" OrElse c.Text = "Open") Then CType(c, Button).PerformClick()
        Next
    End Sub

    Function TempFile(ByVal ParamArray lines() As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "evaludump-" & Guid.NewGuid().ToString("N") & ".txt")
        If lines.Length > 0 Then IO.File.WriteAllText(path, String.Join(ControlChars.CrLf, lines) & ControlChars.CrLf)
        Return path
    End Function

    ''' <summary>An executable script, in a new folder, that appends its first argument to its own path and ".log".</summary>
    Function RecordingScript(ByVal name As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "evaludump-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim script As String = IO.Path.Combine(dir, name)
        IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & script & ".log" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
        Return script
    End Function

End Module
