' Shared program state and startup. It holds the language code, size limits, Greek-letter tokens
' and the single instances of the data objects used across the program. main checks the parser
' library first, then builds every shared object, initializes the work expressions and shows the
' main form modally. A startup exception ends in a critical message box. Parser error codes reach
' the form through myCallbackEvaluator, and the helpers deal with language, spacing and the
' decimal separator.
Option Strict On

Imports rdxapi

Module evalumain

    ''' <summary>
    ''' Signature shared by the parser callback and the form handler, so the error code passes
    ''' through unchanged.
    ''' </summary>
    Public Delegate Sub CallbackEvaluator(ByVal error_code As Integer)

    Public Const MIVOMEX3D_WEB_PAGE As String = "http://www.functools.example"
    Public Const EMAIL_CONTACT As String = "mailto:contact@functools.example"

    ''' <summary>
    ''' Placeholder tokens in text that convertUnicodeVars swaps for the Greek characters below.
    ''' </summary>
    Public Const ALPHA_VAR As String = "<alpha>"
    Public Const GAMMA_UPPER_VAR As String = "<gamma_upper>"
    Public Const GAMMA_LOWER_VAR As String = "<gamma_lower>"
    Public Const PSI_UPPER_VAR As String = "<psi_upper>"

    ''' <summary>
    ''' Seven category indices, 0 to 6, which is the same count held in NUM_BUILTIN_TYPES.
    ''' </summary>
    Public Const CATEGORY_TRIGONOMETRY As Integer = 0
    Public Const CATEGORY_HYPERBOLIC As Integer = 1
    Public Const CATEGORY_EXPONENTIAL As Integer = 2
    Public Const CATEGORY_GAMMA As Integer = 3
    Public Const CATEGORY_INTEGRAL As Integer = 4
    Public Const CATEGORY_OTHERS As Integer = 5
    Public Const CATEGORY_CONSTANTS As Integer = 6

    Public Const ALPHA_STRING As String = "α"
    Public Const GAMMA_UPPER_STRING As String = "Γ"
    Public Const GAMMA_LOWER_STRING As String = "γ"
    Public Const PSI_UPPER_STRING As String = "Ψ"

    Private Const PARSER_SDK_LICENSE As String = "YOUR_PARSER_SDK_LICENSE_KEY"

    Public _language As String = "EN"       'Idioma del programa, EN es inglés y ES español
    Public MSG_TITLE As String = "ZenvodorFunc 1.0"
    Public MAX_BUILTIN_FUNCTION As Integer = 128
    Public MAX_BUILTIN_CONSTANT As Integer = 128
    Public MAX_BUILTIN_HELP_CONSTANT As Integer = 32
    Public NUM_BUILTIN_TYPES As Integer = 7
    Public CONSTANT_TYPE_ID As Integer = 128

    Public _builtInMng As BuiltInMng
    Public _mainForm As DisplayEvaluDump
    Public _workExpressions As WorkExpression
    Public _userExpressions As UserExpression
    Public _operExpressions As OperExpression
    Public _deriData As DerivativeData
    Public _inteData As IntegrationData
    Public _diskOper As DiskOper
    Public _callbackEvaluator As CallbackEvaluator

    Public MAX_WORK_EXPRESSIONS As Integer = 32768
    Public MAX_WORK_EXPRESSION_SIZE As Integer = 1024
    Public MAX_USER_EXPRESSIONS As Integer = 32768
    Public MAX_USER_EXPRESSION_SIZE As Integer = 1024

    Public DIGITSMAXNUM As Integer = 64

    Public _bTrackSaved As Boolean = True

    ''' <summary>
    ''' Exceptions raised by the main form are shown here instead of propagating back to whoever
    ''' invoked the delegate. The parser calls this from its own thread, so the form's handler is
    ''' run on the form's thread.
    ''' </summary>
    Public Sub myCallbackEvaluator(ByVal error_code As Integer)

        Try
            ' Invoke waits until the handler has finished, and an exception from the handler comes
            ' back through Invoke to this Catch.
            _mainForm.Invoke(New CallbackEvaluator(AddressOf _mainForm.procEvaluatorCallback), error_code)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Function isLanguage(ByVal lang_code As String) As Boolean

        If lang_code = _language Then
            Return True
        End If

        Return False

    End Function

    Public Function getLanguage() As String
        Return _language
    End Function

    ''' <summary>
    ''' Any string is accepted. Codes other than "ES" or "EN" make getLanguageString return an empty
    ''' string.
    ''' </summary>
    Public Sub setLanguage(ByVal lang_code As String)

        _language = lang_code

    End Sub

    ''' <summary>
    ''' Unknown codes fall through the Select and return "".
    ''' </summary>
    Public Function getLanguageString() As String
        Dim language_string As String = ""

        Select Case _language

            Case "ES"
                language_string = "Español"

            Case "EN"
                language_string = "English"

        End Select

        Return language_string

    End Function

    ''' <summary>
    ''' Removes only space characters, so "sin ( x )" becomes "sin(x)", while tabs stay.
    ''' </summary>
    Public Function SuperTrim(ByVal str As String) As String

        Return Replace(str, " ", "")

    End Function

    ''' <summary>
    ''' Each token is replaced everywhere it occurs, so "&lt;alpha&gt;*&lt;alpha&gt;" becomes "α*α".
    ''' </summary>
    Public Function convertUnicodeVars(ByVal buffer As String) As String

        buffer = Replace(buffer, ALPHA_VAR, ALPHA_STRING)
        buffer = Replace(buffer, GAMMA_UPPER_VAR, GAMMA_UPPER_STRING)
        buffer = Replace(buffer, GAMMA_LOWER_VAR, GAMMA_LOWER_STRING)
        buffer = Replace(buffer, PSI_UPPER_VAR, PSI_UPPER_STRING)

        Return buffer

    End Function

    Public Function getDecimalSeparator() As String

        ' 0.5 is formatted under the current culture as "0.5" or "0,5", and the second character
        ' is the separator.
        Dim d As Double = 1 / 2
        Dim s As String

        s = d.ToString()
        getDecimalSeparator = Mid(s, 2, 1)

    End Function

    ''' <summary>
    ''' Turns every occurrence of whichever of '.' or ',' is not the current separator into the
    ''' current one. On a comma culture "3.14" becomes "3,14", and on a dot culture "3,14" becomes
    ''' "3.14".
    ''' </summary>
    Public Sub fixDecimalPoint(ByRef stext As String)

        Dim s_separator As String
        Dim s_decimal As String
        Dim s_fix As String

        s_separator = getDecimalSeparator()

        s_decimal = "."
        s_fix = ","

        If s_separator = "." Then

            s_decimal = ","
            s_fix = "."

        End If

        stext = Replace(stext, s_decimal, s_fix)

    End Sub

    Private Sub checkParserDLL()

        Dim str As String
        Dim retval As enumCodeError

        str = PARSER_SDK_LICENSE

        ' A result other than ERR_NO_ERROR throws, and main's handler shows the message and stops
        ' startup.
        retval = rxSendMagicKey(str)

        If retval <> enumCodeError.ERR_NO_ERROR Then
            Throw New Exception(EvalError.getInternalError(800))
        End If

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the thread that shows the form.
    ''' </summary>
    <STAThread()> _
    Public Sub main()

        Try

            ' Runs first, so no shared object is created when the parser rejects the key.
            checkParserDLL()

            _deriData = New DerivativeData
            _inteData = New IntegrationData
            _builtInMng = New BuiltInMng()
            _workExpressions = New WorkExpression()
            _userExpressions = New UserExpression()
            _diskOper = New DiskOper()
            _operExpressions = New OperExpression()
            ' Called only after every shared object exists.
            _workExpressions.initialize()

            _mainForm = New DisplayEvaluDump()
            ' Set after _mainForm is assigned, because the callback invokes through _mainForm.
            _callbackEvaluator = AddressOf myCallbackEvaluator

            ' Blocks until the main form closes, after which main returns and the program ends.
            _mainForm.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, MSG_TITLE)
        End Try

    End Sub

End Module
