' Manages two user-edited lists of expressions, each shown in a ListBox and kept in step with an
' external expression engine reached through rdxapi. WorkExpression gives each added expression a
' generated id and registers it as a pack under that id. It stores "id = expression" in a private
' list parallel to the ListBox items, so index i in both means the same entry, and evaluate, edit
' and delete recover the id from that stored text. UserExpression keeps only the ListBox text of
' constants ("name = body") and functions ("name(args) = body") and parses it back whenever it
' needs a name. In both classes the checks run first, then the engine call, and only on success do
' the ListBox and save flag change; add and evaluate pass errors to the caller, while checkEdit,
' delete and deleteAll show them in a message box.
Imports System
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.IO.IsolatedStorage
Public Class WorkExpression

    Private Enum enumExpPart
        EXP_PART_ID
        EXP_PART_PREDICATE
    End Enum

    Private _fileName As String
    Private _mustSave As Boolean = False
    Private _listFullExpression As ArrayList
    Private _baseExpressionId As String
    Private _counterExpressionId As Integer 'contador del identificador de expresion
    Private _idExpBeingEvaluated As String

    ''' <summary>
    ''' If getLanguage returns neither "ES" nor "EN", _fileName stays Nothing.
    ''' </summary>
    Public Sub New()
        Select Case evalumain.getLanguage()
            Case "ES"
                _fileName = "Sin_Titulo"
            Case "EN"
                _fileName = "Untitled"
        End Select
    End Sub

    ''' <summary>
    ''' _listFullExpression is Nothing until this runs, so initialize must be called before add,
    ''' evaluate, checkEdit, delete or deleteAll. It also restarts id numbering.
    ''' </summary>
    Public Sub initialize()
        _listFullExpression = New ArrayList()
        _baseExpressionId = "mpHkWkfLafFoeFAz"
        _counterExpressionId = 0
    End Sub

    Public Sub add(ByRef list_box As ListBox, ByVal expression As String)
        Try
            checkOperation(list_box, expression)
            addNewExpression(list_box, expression)
            ' The flag is set only after the checks and the engine registration have all
            ' succeeded, so a refused add leaves it unchanged.
            _mustSave = True
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Public Sub checkEdit(ByRef list_box As ListBox, ByVal expression As String)
        Try
            checkOperation(list_box, expression, True)
            validateEditExpression(list_box, expression)
            _mustSave = True
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    Public Sub delete(ByRef list_box As ListBox)
        Try
            deleteExpression(list_box)
            ' Deleting the last remaining entry clears the save flag rather than setting it.
            _mustSave = (list_box.Items.Count > 0)
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' Neither the save flag nor the id counter is touched, so ids generated after this continue
    ''' from the old count.
    ''' </summary>
    Public Sub deleteAll(ByRef list_box As ListBox)
        Try
            rdxapi.rxDeleteAllPacks()
            _listFullExpression.Clear()
            list_box.Items.Clear()
            list_box.Refresh()
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    Public Function getIdExpBeingEvaluated() As String
        Return _idExpBeingEvaluated
    End Function

    ''' <summary>
    ''' Works on the selected entry. With no selection the index is -1, the ArrayList lookup throws,
    ''' and that exception reaches the caller.
    ''' </summary>
    Public Function evaluate(ByRef list_box As ListBox) As Double
        Try
            Dim index As Integer = list_box.SelectedIndex
            Dim expFull As String = CType(_listFullExpression(index), String)

            ' Stored before the engine call so that getIdExpBeingEvaluated returns this id while
            ' the call runs and afterwards.
            _idExpBeingEvaluated = getExpPart(expFull, enumExpPart.EXP_PART_ID)
            Dim err As rdxapi.enumCodeError = rdxapi.rxEvaluateExpression(evalumain._callbackEvaluator, 0, _idExpBeingEvaluated, _idExpBeingEvaluated)
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
        Catch e As Exception
            Throw e
        End Try
    End Function

    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal Value As String)
            _fileName = Value
        End Set
    End Property

    Public Property MustSave() As Boolean
        Get
            Return _mustSave
        End Get
        Set(ByVal Value As Boolean)
            _mustSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the checks in a fixed order: count (adds only), length, syntax, then duplicate text.
    ''' The first failure's exception is what the user sees.
    ''' </summary>
    Private Sub checkOperation(ByRef list_box As ListBox, ByVal expression As String, Optional ByVal isEdit As Boolean = False)
        Try
            If Not isEdit Then checkNumExpressions(list_box)
            checkExpressionSize(expression)
            checkSyntax(expression)
            If checkExpExists(list_box, expression) Then
                Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EXPRESSION_EXISTS))
            End If
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Private Sub checkNumExpressions(ByRef list_box As ListBox)
        ' Uses ">=" so the list holds at most MAX_WORK_EXPRESSIONS entries before another add is
        ' refused. An edit adds no entry, so it is not counted.
        If list_box.Items.Count >= evalumain.MAX_WORK_EXPRESSIONS Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_MAX_LIMIT_NUM_EXPRESSIONS))
        End If
    End Sub

    Private Sub checkExpressionSize(ByVal expression As String)
        ' A length equal to the limit is already refused, so the longest accepted expression is
        ' one character shorter than MAX_WORK_EXPRESSION_SIZE.
        If expression.Length >= evalumain.MAX_WORK_EXPRESSION_SIZE Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EXPRESSION_TOO_LONG))
        End If
    End Sub

    Private Sub checkSyntax(ByVal expression As String)
        ' An "=" is refused because the stored form is "id = expression", and getExpPart needs
        ' exactly one "=" to split it back into two parts.
        If InStr(expression, "=") > 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL))
        End If
        ' An empty string has no "=", so it gets past the first check and is reported here.
        If expression.Length <= 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EMPTY_EXPRESSION))
        End If
    End Sub

    ''' <summary>
    ''' The counter starts at 0, so the first id is the fixed prefix followed by "1", the next by
    ''' "2", and so on. An id is never reused after a delete or a failed add.
    ''' </summary>
    Private Function generateExpressionId() As String
        _counterExpressionId += 1
        Return (_baseExpressionId & _counterExpressionId)
    End Function

    ''' <summary>
    ''' Duplicates are judged against the displayed ListBox text. On an edit this check also refuses
    ''' text identical to any existing entry, including the entry being edited.
    ''' </summary>
    Private Function checkExpExists(ByRef list_box As ListBox, ByVal exp_predicate As String) As Boolean
        Return (list_box.Items.Contains(evalumain.SuperTrim(exp_predicate)))
    End Function

    ''' <summary>
    ''' Split with limit -1 keeps every piece, so any text without exactly one "=" raises the
    ''' internal error instead of returning a part. For "&lt;prefix&gt;3 = 2*x", ID gives the left
    ''' side and PREDICATE gives "2*x", each passed through SuperTrim.
    ''' </summary>
    Private Function getExpPart(ByVal full_expression As String, ByVal part As enumExpPart) As String
        Dim s() As String = Split(full_expression, "=", -1)
        If s.Length <> 2 Then
            Throw New Exception(EvalError.getInternalError(700))
        End If

        If part = enumExpPart.EXP_PART_ID Then
            Return evalumain.SuperTrim(s(0))
        Else
            Return evalumain.SuperTrim(s(1))
        End If
    End Function

    Private Sub addNewExpression(ByRef list_box As ListBox, ByVal expression As String)
        Dim s As String

        Try
            Dim idExp As String = generateExpressionId()
            s = evalumain.SuperTrim(idExp & " = " & expression)
            ' The pack is declared under the new id before its expression is added. Both calls
            ' must succeed before either local list is changed.
            Dim err As rdxapi.enumCodeError = rdxapi.rxDeclarePack(0, idExp)
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            err = rdxapi.rxAddExpression(0, idExp, s)
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            ' The stored list and the ListBox grow together, keeping the index of each stored "id
            ' = expression" equal to its ListBox position.
            _listFullExpression.Add(s)
            list_box.Items.Add(evalumain.SuperTrim(expression))
            list_box.SelectedIndex = list_box.Items.Count - 1
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub


    Private Sub validateEditExpression(ByRef list_box As ListBox, ByVal expression As String)
        Try
            Dim i As Integer = list_box.SelectedIndex
            If i < 0 Then
                Throw New Exception(EvalError.getInternalError(701))
            End If
            Dim full_expression As String = CType(_listFullExpression(i), String)
            Dim idExp As String = getExpPart(full_expression, enumExpPart.EXP_PART_ID)
            ' The id is kept from the stored entry and only the right side is replaced. The
            ' missing spaces around "=" do not matter because getExpPart trims both parts.
            full_expression = idExp & "=" & expression

            Dim err As rdxapi.enumCodeError = rdxapi.rxSetExpression(0, idExp, full_expression)
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            ' The engine is updated first. Both local lists change only after it reports no error,
            ' and they change at the same index.
            _listFullExpression(i) = full_expression
            list_box.Items(i) = evalumain.SuperTrim(expression)
            list_box.SelectedIndex = i
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Private Sub deleteExpression(ByRef list_box As ListBox)
        Try
            Dim i As Integer = list_box.SelectedIndex
            If i < 0 Then
                Throw New Exception(EvalError.getInternalError(702))
            End If
            Dim full_expression As String = CType(_listFullExpression.Item(i), String)
            Dim packId As String = getExpPart(full_expression, enumExpPart.EXP_PART_ID)
            Dim err As rdxapi.enumCodeError = rdxapi.rxDeletePack(0, packId)
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            ' Removing at the same index from both lists keeps them parallel.
            _listFullExpression.RemoveAt(i)
            list_box.Items.RemoveAt(i)
            ' Selection moves to the previous entry, or stays at 0 when the first entry was
            ' deleted. For example, deleting index 3 selects 2, and deleting index 0 with items
            ' left selects the new first item. An empty list gets no selection.
            i -= 1
            If i < 0 Then i = 0
            If list_box.Items.Count > 0 Then list_box.SelectedIndex = i
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub
End Class
''' <summary>
''' getExpressionType returns these values as an Integer, and the add, edit and delete paths of
''' UserExpression branch on them.
''' </summary>
Public Enum enumUserExpType
    TYPE_NULL = 0
    TYPE_CONSTANT = 1
    TYPE_FUNCTION = 2
End Enum
Public Class UserExpression
    Private Enum enumExpPart
        EXP_PART_ID
        EXP_PART_PREDICATE
        EXP_PART_DEFINITION
    End Enum

    Private _fileName As String
    Private _mustSave As Boolean = False

    Public Sub New()
        Select Case evalumain.getLanguage()
            Case "ES"
                _fileName = "Sin_Titulo"
            Case "EN"
                _fileName = "Untitled"
        End Select
    End Sub

    Public Sub add(ByRef list_box As ListBox, ByVal expression As String)
        Try
            checkOperation(list_box, expression)
            addNewExpression(list_box, expression)
            _mustSave = True
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Public Sub delete(ByRef list_box As ListBox)
        Try
            deleteExpression(list_box)
            _mustSave = (list_box.Items.Count > 0)
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' The ListBox is the only local record of user expressions, so clearing it is enough here. The
    ''' save flag is left as it was.
    ''' </summary>
    Public Sub deleteAll(ByRef list_box As ListBox)
        Try
            rdxapi.rxDeleteAllFunctions()
            list_box.Items.Clear()
            list_box.Refresh()
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    Public Sub checkEdit(ByRef list_box As ListBox, ByVal expression As String)
        Try
            checkOperation(list_box, expression, True)
            validateEditExpression(list_box, expression)
            _mustSave = True
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, evalumain.MSG_TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' Only the left side decides the type. "k = 3" is a constant, and "f(x) = x*2" is a function.
    ''' Text with no "=" or more than one, such as "a = b = c", gives TYPE_NULL.
    ''' </summary>
    Public Function getExpressionType(ByVal expression As String) As Integer
        Dim s() As String = Split(expression, "=", -1)
        If s.Length <> 2 Then
            Return enumUserExpType.TYPE_NULL
        End If

        If InStr(s(0), "(") = 0 Then
            Return enumUserExpType.TYPE_CONSTANT
        End If

        Return enumUserExpType.TYPE_FUNCTION

    End Function

    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal Value As String)
            _fileName = Value
        End Set
    End Property

    Public Property MustSave() As Boolean
        Get
            Return _mustSave
        End Get
        Set(ByVal Value As Boolean)
            _mustSave = Value
        End Set
    End Property

    Private Sub checkSyntax(ByVal expression As String)
        ' An empty string also has no "=", so it is reported by this first check with the
        ' missing-equal message.
        If InStr(expression, "=") = 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_MISSING_EQUAL))
        End If

        If expression.Length <= 0 Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EMPTY_FUNCTION))
        End If
    End Sub

    ''' <summary>
    ''' Unlike the work list, no duplicate-text check is made here.
    ''' </summary>
    Private Sub checkOperation(ByRef list_box As ListBox, ByVal expression As String, Optional ByVal isEdit As Boolean = False)
        Try
            If Not isEdit Then checkNumExpressions(list_box)
            checkExpressionSize(expression)
            checkSyntax(expression)
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Private Sub checkNumExpressions(ByRef list_box As ListBox)
        If list_box.Items.Count >= evalumain.MAX_USER_EXPRESSIONS Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_MAX_LIMIT_NUM_FUNCTIONS))
        End If
    End Sub

    Private Sub checkExpressionSize(ByVal expression As String)
        If expression.Length >= evalumain.MAX_USER_EXPRESSION_SIZE Then
            Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_TOO_LONG))
        End If
    End Sub

    ''' <summary>
    ''' The whole "name = body" text is handed to the engine, and only on success is it added to the
    ''' ListBox and selected.
    ''' </summary>
    Private Sub addNewExpression(ByRef list_box As ListBox, ByVal expression As String)
        Dim expType As Integer
        Dim err As rdxapi.enumCodeError

        Try
            expType = getExpressionType(expression)
            Select Case expType
                Case enumUserExpType.TYPE_NULL
                    Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE))
                Case enumUserExpType.TYPE_CONSTANT
                    err = rdxapi.rxDeclareConstant(expression)
                Case enumUserExpType.TYPE_FUNCTION
                    err = rdxapi.rxDeclareFunction(expression)
            End Select
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            list_box.Items.Add(evalumain.SuperTrim(expression))
            list_box.SelectedIndex = list_box.Items.Count - 1
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub

    ''' <summary>
    ''' For a constant, ID and DEFINITION are both the name left of "=". For a function, DEFINITION
    ''' is the whole left side and ID is the text before "(". For example, "f(x) = x+1" gives
    ''' DEFINITION "f(x)", ID "f" and PREDICATE "x+1". A left side with more than one "(" raises the
    ''' internal error.
    ''' </summary>
    Private Function getExpPart(ByVal full_expression As String, ByVal part As enumExpPart) As String
        Dim expType As Integer
        Dim s() As String = Split(full_expression, "=", -1)
        If s.Length <> 2 Then
            Throw New Exception(EvalError.getInternalError(600))
        End If

        expType = getExpressionType(full_expression)


        Select Case expType
            Case enumUserExpType.TYPE_NULL
                Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE))
            Case enumUserExpType.TYPE_CONSTANT
                If part = enumExpPart.EXP_PART_ID Or part = enumExpPart.EXP_PART_DEFINITION Then
                    Return (evalumain.SuperTrim(s(0)))
                Else
                    Return (evalumain.SuperTrim(s(1)))
                End If
            Case enumUserExpType.TYPE_FUNCTION
                Dim s2() As String = Split(s(0), "(", -1)
                If s2.Length <> 2 Then
                    Throw New Exception(EvalError.getInternalError(601))
                End If
                If part = enumExpPart.EXP_PART_DEFINITION Then
                    Return (evalumain.SuperTrim(s(0)))
                Else
                    If part = enumExpPart.EXP_PART_ID Then
                        Return (evalumain.SuperTrim(s2(0)))
                    Else
                        Return (evalumain.SuperTrim(s(1)))
                    End If
                End If
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The entry to change is found by matching its left-side definition, not by the current
    ''' selection. Editing "f(x) = x+1" to "f(x) = x*2" updates the item whose definition is "f(x)",
    ''' while "f(y) = y*2" matches nothing and raises the not-found error. idItem ends as the
    ''' matching item's index.
    ''' </summary>
    Private Sub validateEditExpression(ByRef list_box As ListBox, ByVal expression As String)
        Try
            Dim idItem As Integer = 0
            Dim equivalentFound As Boolean = False
            Dim itemDefinition As String = ""
            Dim expressionDefinition As String = getExpPart(expression, enumExpPart.EXP_PART_DEFINITION)
            For Each item As String In list_box.Items
                itemDefinition = getExpPart(item, enumExpPart.EXP_PART_DEFINITION)
                If itemDefinition = expressionDefinition Then
                    equivalentFound = True
                    Exit For
                End If
                idItem += 1
            Next
            If (Not equivalentFound) Then
                Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_NOTFOUND_OR_BAD_PROTOTYPE))
            End If

            Dim expressionId As String = getExpPart(expression, enumExpPart.EXP_PART_ID)
            Dim expressionPredicate As String = getExpPart(expression, enumExpPart.EXP_PART_PREDICATE)
            Dim expType As Integer = getExpressionType(expression)
            Dim err As rdxapi.enumCodeError
            Select Case expType
                Case enumUserExpType.TYPE_NULL
                    Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE))
                Case enumUserExpType.TYPE_CONSTANT
                    ' The engine receives the name and the new right side separately, not the full
                    ' text that was used when the item was declared.
                    err = rdxapi.rxSetConstantExpression(expressionId, expressionPredicate)
                Case enumUserExpType.TYPE_FUNCTION
                    err = rdxapi.rxSetFunction(expressionId, expressionPredicate)
            End Select
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            list_box.Items(idItem) = evalumain.SuperTrim(expression)
            list_box.SelectedIndex = idItem
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub

    Private Sub deleteExpression(ByRef list_box As ListBox)
        Try
            Dim i As Integer = list_box.SelectedIndex
            If i < 0 Then
                Throw New Exception(EvalError.getInternalError(602))
            End If
            ' The selected ListBox text is parsed again to get the name and type, because no
            ' separate id is stored for user expressions.
            Dim full_expression As String = CType(list_box.SelectedItem, String)
            Dim idExp As String = getExpPart(full_expression, enumExpPart.EXP_PART_ID)
            Dim expType As Integer = getExpressionType(full_expression)
            Dim err As rdxapi.enumCodeError
            Select Case expType
                Case enumUserExpType.TYPE_NULL
                    Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE))
                Case enumUserExpType.TYPE_CONSTANT
                    err = rdxapi.rxDeleteConstant(idExp)
                Case enumUserExpType.TYPE_FUNCTION
                    err = rdxapi.rxDeleteFunction(idExp)
            End Select
            If err <> rdxapi.enumCodeError.ERR_NO_ERROR Then
                Throw New Exception(EvalError.getStrParserError(err))
            End If
            list_box.Items.RemoveAt(i)
            ' Selection moves to the previous item in the same way as the work list.
            i -= 1
            If i < 0 Then i = 0
            If list_box.Items.Count > 0 Then list_box.SelectedIndex = i
            list_box.Refresh()
        Catch e As Exception
            Throw e
        End Try
    End Sub
End Class
