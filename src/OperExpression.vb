''' <summary>
''' Validates expression strings typed by the user and files each one into one of two list boxes. It
''' also edits an editor text box at the caret. addNewExpression depends on checkInvalidChars before
''' anything is stored. editorInsertString depends on concatParenthesis to decide whether an opening
''' parenthesis follows the inserted text. Problems surface as exceptions whose messages come from
''' EvalError, so callers must catch them to show or recover from them.
''' </summary>
Public Class OperExpression
    Public Sub New()

    End Sub

    Public Function checkInvalidChars(ByVal s As String) As Boolean

        Dim aChars As Char()
        Dim i As Integer
        Dim b_result As Boolean

        aChars = s.ToCharArray
        b_result = False
        For i = 0 To s.Length - 1
            ' Flags any character below ChrW(31), any above "z" (such as "{", "~" or non-ASCII
            ' letters) and the semicolon; ChrW(31) itself passes. Example: "x=2;" returns True at
            ' the ";".
            If aChars(i) < ChrW(31) Or aChars(i) > "z"c Or aChars(i) = ";"c Then
                b_result = True
                Exit For
            End If
        Next

        Return b_result

    End Function

    Public Sub addNewExpression(ByVal s As String, ByVal b_work_expression As Boolean, ByRef list_box_work As ListBox, ByRef list_box_user As ListBox)

        Try

            ' A rejected string is reported before either list is touched, so nothing partial is
            ' added.
            If checkInvalidChars(s) Then
                Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_INVALID_CHARS))
            End If

            If b_work_expression Then
                _workExpressions.add(list_box_work, s)
            Else
                _userExpressions.add(list_box_user, s)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Public Sub checkItemIsSelected(ByRef list_box As ListBox)

        ' An empty list reports the empty-list warning rather than the selection warning.
        If list_box.Items.Count = 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_WARNING_EMPTY_LISTBOX))
        ElseIf list_box.SelectedIndex < 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_WARNING_MUST_SELECT_ITEM))
        End If

    End Sub

    Public Function concatParenthesis(ByVal is_a_func As Boolean, ByRef text_box As TextBox) As String
        Dim result, y As String
        Dim position As Int32
        result = ""

        Try

            With text_box
                result = ""

                If Not is_a_func Then
                    Return result
                End If

                position = .SelectionStart + .SelectionLength
                y = ""

                ' Looks only at the one character just past the selection. At the end of the text
                ' there is none, so "(" is always added there. Example: text "ab(c" with the caret
                ' at 2 sees "(" and returns an empty string.
                If (position) < .Text.Length Then
                    y = .Text.Substring(position, 1)
                    If Not y = "(" Then
                        result = "("
                    End If
                Else
                    Return "("
                End If
                Return result
            End With

        Catch ex As Exception

            Throw New Exception(EvalError.getInternalError(500))

        End Try

    End Function


    Public Sub editorInsertString(ByVal str_to_insert As String, ByVal is_a_func As Boolean, ByRef text_box As TextBox)
        Dim selstart As Integer
        Dim seltext, txt As String
        Dim aout As String
        Dim pos As Integer


        Try

            With text_box
                seltext = .SelectedText
                txt = .Text
                selstart = 0

                ' Computed before the text changes, so it reflects the character after the current
                ' selection.
                aout = _operExpressions.concatParenthesis(is_a_func, text_box)


                ' Appending at the end is a shortcut; otherwise the selection is replaced.
                ' Example: "a+b" with "+" selected and "*" inserted becomes "a*b", and the caret
                ' lands at 2.
                If seltext = String.Empty And .SelectionStart = .Text.Length Then

                    .Text = txt + str_to_insert + aout
                    selstart = .Text.Length

                Else
                    pos = .SelectionStart
                    txt = .Text.Remove(.SelectionStart, .SelectionLength)
                    .Text = txt.Insert(pos, str_to_insert + aout)
                    selstart = pos + str_to_insert.Length + aout.Length

                End If

                .Focus()
                .SelectionStart = selstart
                .SelectionLength = 0
            End With


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
