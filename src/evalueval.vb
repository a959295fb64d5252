Option Strict Off
Option Explicit On 
''' <summary>
''' Members of a Module are shared, so they are called without an instance, unqualified from within
''' the Evaludump namespace.
''' </summary>
Module EvalError
''' <summary>
''' Only the first member has an explicit value. Each later member is the previous one plus one, so
''' the codes run from 10 to 34. Inserting, removing or reordering a member renumbers every member
''' after it, which changes any value stored or compared as a plain Integer.
''' </summary>
Public Enum enumEvalError
    ''' <summary>
    ''' The only member with an explicit value, so it fixes the base for the rest. A stored or
    ''' compared Integer of 10 means this member, and the next member gets 11.
    ''' </summary>
    EVAL_ERROR_INVALID_CHARS = 10
    ''' <summary>
    ''' Value 11. Its text blames an invalid or empty file. Code 12 below uses the same opening
    ''' words but blames syntax or contents, so only the second half of the text tells the two
    ''' apart.
    ''' </summary>
    EVAL_ERROR_CANNOT_OPEN_FILE
    EVAL_ERROR_CANNOT_LOAD_FILE
    ''' <summary>
    ''' Value 13. This member and the next have texts worded as a yes/no question about saving.
    ''' getStrError only returns the words and does not ask the question itself.
    ''' </summary>
    EVAL_WARNING_EXPLIST_MODIFIED
    EVAL_WARNING_USERLIST_MODIFIED
    ''' <summary>
    ''' Value 15. The enum mixes WARNING and ERROR members in one numbering, so the prefix of a name
    ''' does not mark a separate range of values.
    ''' </summary>
    EVAL_WARNING_EMPTY_LISTBOX
    EVAL_WARNING_MUST_SELECT_ITEM
    ''' <summary>
    ''' Value 17. Its text says '=' is missing in a user function. Code 26 says the opposite for
    ''' expressions, where '=' is not allowed.
    ''' </summary>
    EVAL_ERROR_MISSING_EQUAL
    EVAL_ERROR_EMPTY_FUNCTION
    EVAL_ERROR_MAX_LIMIT_NUM_FUNCTIONS
    EVAL_ERROR_FUNCTION_TOO_LONG
    EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE
    EVAL_ERROR_FUNCTION_NOTFOUND_OR_BAD_PROTOTYPE
    ''' <summary>
    ''' Value 23. It is separate from the parser's ERR_EXPID_EXISTS handled in getStrParserError,
    ''' which has its own wording and a hex prefix.
    ''' </summary>
    EVAL_ERROR_EXPRESSION_EXISTS
    EVAL_ERROR_MAX_LIMIT_NUM_EXPRESSIONS
    EVAL_ERROR_EXPRESSION_TOO_LONG
    EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL
    EVAL_ERROR_EMPTY_EXPRESSION
    ''' <summary>
    ''' Value 28. Its text names no parameter, unlike codes 29 and 31, whose texts name 'N' and 'E'.
    ''' </summary>
    EVAL_ERROR_H_NEGATIVE
    EVAL_ERROR_N_NEGATIVE
    ''' <summary>
    ''' Value 30. Its text is about the number of iterations or extrapolations being positive, and
    ''' it does not mention floating-point values.
    ''' </summary>
    EVAL_ERROR_N_FLOAT
    EVAL_ERROR_E_NEGATIVE
    EVAL_ERROR_ITERATIONS_NEGATIVE
    EVAL_ERROR_EXTRAPOLATIONS_NEGATIVE
    ''' <summary>
    ''' Value 34, the last member. Code 34 is the highest value that getStrError has a Case for.
    ''' </summary>
    EVAL_ERROR_INVALID_NUMEXTRAPOLS
End Enum

''' <summary>
''' This takes a plain Integer, not an enum member, and always returns English text whatever the
''' current language. For example, 7 gives "Internal Error. Code &lt;ITE-7&gt;".
''' </summary>
Public Function getInternalError(ByVal error_code As Integer) As String
    ' There is no lookup and no range check, so any Integer is accepted. Negative values keep
    ' their sign, so -3 gives "Internal Error. Code <ITE--3>".
    Return ("Internal Error. Code <ITE-" & error_code & ">")
End Function
''' <summary>
''' This maps the module's own codes to a message in the current language. The Select covers every
''' member of enumEvalError, so a new member needs its own Case or it yields Nothing.
''' </summary>
Public Function getStrError(ByVal error_code As enumEvalError) As String
    ' A String local with no initializer starts as Nothing. That is why an unmatched code, or a
    ' language other than ES or EN, leaves Nothing to be returned below.
    Dim message As String
    ' Select Case runs at most one Case, the first whose value equals error_code. Unlike
    ' getStrParserError, this Select has no Case Else to catch unmatched values.
    Select Case error_code
    ' Code 10. The English text here is word for word the same as the parser's
    ' ERR_INVALID_CHARACTERS text in getStrParserError. Only that function adds a hex prefix,
    ' which is how the two sources can be told apart.
    Case enumEvalError.EVAL_ERROR_INVALID_CHARS
        ' These are two separate Ifs, not ElseIf, so if both language tests held, the EN
        ' assignment would overwrite the Spanish one. If neither holds, message stays Nothing.
        If isLanguage("ES") Then message = "Caracteres no válidos en la expresión"
        If isLanguage("EN") Then message = "Invalid characters found in the expression"
    Case enumEvalError.EVAL_ERROR_CANNOT_OPEN_FILE
        ' Each Case sets message only through the two language tests. The Case itself produces
        ' nothing unless isLanguage agrees with one of them.
        If isLanguage("ES") Then message = "No puedo abrir fichero. Archivo inválido o vacío"
        If isLanguage("EN") Then message = "Cannot open file. Invalid or empty file"
    Case enumEvalError.EVAL_ERROR_CANNOT_LOAD_FILE
        If isLanguage("ES") Then message = "No puedo abrir fichero. Error de sintáxis o contenido inválido"
        If isLanguage("EN") Then message = "Cannot open file. Syntax error or invalid contents"
    Case enumEvalError.EVAL_WARNING_EXPLIST_MODIFIED
        ' Value 13. Only the text is returned, so any Save handling depends entirely on the
        ' caller.
        If isLanguage("ES") Then message = "La lista de expresiones de trabajo ha sido modificada. ¿Guardar cambios?"
        If isLanguage("EN") Then message = "The expressions list has been modified. Save changes?"
    Case enumEvalError.EVAL_WARNING_USERLIST_MODIFIED
        If isLanguage("ES") Then message = "La lista de funciones de usuario ha sido modificada. ¿Guardar cambios?"
        If isLanguage("EN") Then message = "The list of user functions has been modified. Save changes?"
    Case enumEvalError.EVAL_WARNING_EMPTY_LISTBOX
        If isLanguage("ES") Then message = "Lista de expresiones o funciones vacía"
        If isLanguage("EN") Then message = "The expressions or functions list is empty"
    ' Code 16. It is one of the few texts that asks the user to act rather than describing a
    ' failure.
    Case enumEvalError.EVAL_WARNING_MUST_SELECT_ITEM
        If isLanguage("ES") Then message = "Por favor, seleccionar un elemento de la lista"
        If isLanguage("EN") Then message = "Please select an item from the list"
    ' Code 17. getStrParserError also has a missing-'=' text, under ERR_EXPR_MISSING_ASSIGNEMENT,
    ' with different wording, because the two functions share no strings.
    Case enumEvalError.EVAL_ERROR_MISSING_EQUAL
        If isLanguage("ES") Then message = "Error de sintáxis en función de usuario. Falta el símbolo '='"
        If isLanguage("EN") Then message = "Syntax error in user function. Symbol '=' missing"
    Case enumEvalError.EVAL_ERROR_EMPTY_FUNCTION
        If isLanguage("ES") Then message = "La función no puede estar vacía"
        If isLanguage("EN") Then message = "The function cannot be empty"
    Case enumEvalError.EVAL_ERROR_MAX_LIMIT_NUM_FUNCTIONS
        If isLanguage("ES") Then message = "No se pueden añadir más funciones. Límita máximo alcanzado"
        ' The & joins the two literals without trimming. The result is "The functions limit is
        ' reached  Cannot add more entries", with two spaces before "Cannot" and no full stop
        ' between the parts.
        If isLanguage("EN") Then message = "The functions limit is reached " & " Cannot add more entries"
    Case enumEvalError.EVAL_ERROR_FUNCTION_TOO_LONG
        If isLanguage("ES") Then message = "Función demasiado larga"
        If isLanguage("EN") Then message = "Function too long"
    Case enumEvalError.EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE
        If isLanguage("ES") Then message = "Prototipo de función inválido"
        If isLanguage("EN") Then message = "Invalid function prototype"
    ' Code 22. This single text covers two causes, an unknown name and a prototype that does not
    ' match, so the message alone does not say which one applied.
    Case enumEvalError.EVAL_ERROR_FUNCTION_NOTFOUND_OR_BAD_PROTOTYPE
        If isLanguage("ES") Then message = "Nombre de función no encontrado o prototipo no coincidente"
        If isLanguage("EN") Then message = "Function name not found or unmatching prototype"
    Case enumEvalError.EVAL_ERROR_EXPRESSION_EXISTS
        If isLanguage("ES") Then message = "La expresión ya existe"
        If isLanguage("EN") Then message = "The expression already exists"
    Case enumEvalError.EVAL_ERROR_MAX_LIMIT_NUM_EXPRESSIONS
        If isLanguage("ES") Then message = "No se pueden añadir más expresiones. Límita máximo alcanzado"
        ' Built the same way as code 19's text. It also has two spaces before "Cannot" and no full
        ' stop.
        If isLanguage("EN") Then message = "The expressions limit is reached " & " Cannot add more entries"
    Case enumEvalError.EVAL_ERROR_EXPRESSION_TOO_LONG
        If isLanguage("ES") Then message = "Expression demasiado larga"
        If isLanguage("EN") Then message = "Expression too long"
    ' Code 26. The text reports an '=' inside an expression, which is the reverse of code 17,
    ' where user functions need one.
    Case enumEvalError.EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL
        If isLanguage("ES") Then message = "Error de sintáxis en expression. Símbolo '=' no procede"
        If isLanguage("EN") Then message = "Syntax error in expression. Invalid use of symbol '='"
    Case enumEvalError.EVAL_ERROR_EMPTY_EXPRESSION
        If isLanguage("ES") Then message = "La expresión no puede estar vacía"
        If isLanguage("EN") Then message = "The expression cannot be empty"
    ' Code 28. Both language texts are generic "greater than 0" wording with no parameter name, so
    ' one text fits any positive-only parameter.
    Case enumEvalError.EVAL_ERROR_H_NEGATIVE
        If isLanguage("ES") Then message = "Parámetro debe ser mayor que 0"
        If isLanguage("EN") Then message = "Parameter must be greater than 0"
    Case enumEvalError.EVAL_ERROR_N_NEGATIVE
        If isLanguage("ES") Then message = "Parámetro 'N' debe ser mayor que 0"
        If isLanguage("EN") Then message = "Parameter 'N' must be greater than 0"
    ' Code 30. The text speaks of iteration or extrapolation counts, which codes 32 and 33 also
    ' cover with their own texts.
    Case enumEvalError.EVAL_ERROR_N_FLOAT
        If isLanguage("ES") Then message = "El número de iterarciones o extrapolaciones debe ser positivo"
        If isLanguage("EN") Then message = "The number of iterations or extrapolations must be positive"
    ' Code 31. The Spanish text says "positive" and the English text says "greater than 0". Both
    ' exclude zero and negatives.
    Case enumEvalError.EVAL_ERROR_E_NEGATIVE
        If isLanguage("ES") Then message = "Parámetro 'E' debe ser positivo"
        If isLanguage("EN") Then message = "Parameter 'E' must be greater than 0"
    ' Code 32. The bound is 1 inclusive here, while code 28's text demands a value strictly
    ' greater than 0.
    Case enumEvalError.EVAL_ERROR_ITERATIONS_NEGATIVE
        If isLanguage("ES") Then message = "El número de pasos 'M' debe ser mayor o igual a 1"
        If isLanguage("EN") Then message = "The number of steps 'M' must be greater than or equal to 1"
    Case enumEvalError.EVAL_ERROR_EXTRAPOLATIONS_NEGATIVE
        If isLanguage("ES") Then message = "El número de extrapolaciones 'N' debe ser mayor o igual a 1"
        If isLanguage("EN") Then message = "The number of extrapolations must be greater than or equal to 1"
    ' Code 34. This text relates two counts to each other, whereas codes 32 and 33 each check one
    ' count against 1.
    Case enumEvalError.EVAL_ERROR_INVALID_NUMEXTRAPOLS
        If isLanguage("ES") Then message = "El número de iteraciones debe ser mayor que el número de extrapolaciones"
        If isLanguage("EN") Then message = "The number of iterations must be greater than the number of extrapolations"

    End Select
    ' Nothing is returned for an unsupported language, and for any code with no Case above. With
    ' Option Strict Off, a plain Integer outside 10 to 34 can reach this function through the enum
    ' parameter. Callers must cope with a Nothing result.
    getStrError = message

End Function
'---------------------------------------------------------------------------
'
'DEFINICIONES NATIVAS DE ERROR. NO MODIFICAR
'
'---------------------------------------------------------------------------
Public Function getStrParserError(ByVal parser_code As rdxapi.enumCodeError) As String
    ' This builds "<prefix> 0x<hex>. <text>" for a parser code from rdxapi. Cases are matched by
    ' rdxapi member name, so the mapping follows rdxapi's numbering. A code added there without a
    ' Case here is reported as unclassified.
    Dim message_in As String

    ' Select Case runs only the first Case whose value matches. If two rdxapi members ever shared
    ' a value, only the earlier Case below would be used for it.
    Select Case parser_code

        ' message_in starts as Nothing, like message in getStrError. Every Case here, including
        ' Case Else, assigns it under both ES and EN, so a supported language always gets a text.
        Case rdxapi.enumCodeError.ERR_OUTOF_MEMORY
            If isLanguage("ES") Then message_in = "Sistema sin memoria"
            If isLanguage("EN") Then message_in = "System out of memoty"

        Case rdxapi.enumCodeError.ERR_EVALUATOR_THREAD_RUNNING
            If isLanguage("ES") Then message_in = "El evaluador está funcionando"
            If isLanguage("EN") Then message_in = "The evaluator is running"

        ' The text says the identifier clashes with a native function or constant name. The names
        ' themselves are not listed here.
        Case rdxapi.enumCodeError.ERR_BUILTIN_ID
            If isLanguage("ES") Then message_in = "El identificador coincide con el de una función o constante nativa"
            If isLanguage("EN") Then message_in = "The identifier matches the name of one of the native functions or constants"

        Case rdxapi.enumCodeError.ERR_ID_TOO_LONG
            ' The 128-character limit exists only in this text and nothing in this module checks
            ' it. It has to be kept in step with the parser by hand.
            If isLanguage("ES") Then message_in = "El tamaño del identificador es demasiado grande. Máximo 128 caracteres"
            If isLanguage("EN") Then message_in = "Identifier too long. Maximum length is 128 characters"

        Case rdxapi.enumCodeError.ERR_INVALID_CHARACTERS
            If isLanguage("ES") Then message_in = "Caracteres no válidos encontrados en la expresión"
            If isLanguage("EN") Then message_in = "Invalid characters found in the expression"

        ' The two languages word this differently. The Spanish text says the identifier cannot be
        ' an evaluable expression, and the English text says it cannot match an evaluable
        ' expression's name.
        Case rdxapi.enumCodeError.ERR_NUMERIC_ID
            If isLanguage("ES") Then message_in = "El identificador no puede ser una expresión evaluable"
            If isLanguage("EN") Then message_in = "The identifier cannot match the name of an evaluable expression"

        Case rdxapi.enumCodeError.ERR_EMPTY_ID
            If isLanguage("ES") Then message_in = "El identificador no puede ser una cadena vacía"
            If isLanguage("EN") Then message_in = "The identifier cannot be an empty string"

        ' The Spanish text names both a global variable and a constant as the conflict. The
        ' English text groups them as a global entity identifier.
        Case rdxapi.enumCodeError.ERR_USERFNC_LOCALVAR_EQUAL
            If isLanguage("ES") Then message_in = "Variable local en conflicto con variable global o constante"
            If isLanguage("EN") Then message_in = "Local varible conflicts with global entity identifier"

        Case rdxapi.enumCodeError.ERR_EMPTY_VALUE
            If isLanguage("ES") Then message_in = "La función debe contener una expresión"
            If isLanguage("EN") Then message_in = "The function must contain an expression"

        Case rdxapi.enumCodeError.ERR_PARENTHESIS_UNBALANCED
            If isLanguage("ES") Then message_in = "Paréntesis no equilibrados"
            If isLanguage("EN") Then message_in = "Unbalanced parenthesis"

        Case rdxapi.enumCodeError.ERR_EXPID_EXISTS
            If isLanguage("ES") Then message_in = "El identificador ya existe"
            If isLanguage("EN") Then message_in = "The identifier already exists"

        ' The text is the same as for ERR_EXPID_EXISTS, so only the hex code in the prefix tells
        ' the two apart.
        Case rdxapi.enumCodeError.ERR_PACKID_EXISTS
            If isLanguage("ES") Then message_in = "El identificador ya existe"
            If isLanguage("EN") Then message_in = "The identifier already exists"

        Case rdxapi.enumCodeError.ERR_EXPID_INEXISTENT
            If isLanguage("ES") Then message_in = "Identificador no definido"
            If isLanguage("EN") Then message_in = "Undefined identifier"

        Case rdxapi.enumCodeError.ERR_EMPTY_EXPRESSION
            If isLanguage("ES") Then message_in = "La expresión no puede ser una cadena vacía"
            If isLanguage("EN") Then message_in = "The expression cannot be an empty string"

        ' This is the parser's own missing-'=' code. It has its own wording and is separate from
        ' the module's EVAL_ERROR_MISSING_EQUAL.
        Case rdxapi.enumCodeError.ERR_EXPR_MISSING_ASSIGNEMENT
            If isLanguage("ES") Then message_in = "Símbolo '=' no encontrado en función de usuario"
            If isLanguage("EN") Then message_in = "Symbol '=' not found in user function"

        Case rdxapi.enumCodeError.ERR_EXPR_SYNTAX_ERROR
            If isLanguage("ES") Then message_in = "Error de sintáxis"
            If isLanguage("EN") Then message_in = "Syntax error"

        Case rdxapi.enumCodeError.ERR_INVALID_NUMERIC_EXP
            If isLanguage("ES") Then message_in = "Expresión numérica no válida"
            If isLanguage("EN") Then message_in = "Invalid numerical expression"

        ' The text reads as a rule, not a failure: a user function holds exactly one expression.
        Case rdxapi.enumCodeError.ERR_TOOMANY_EXPRESSIONS
            If isLanguage("ES") Then message_in = "Las funciones de usuario están compuestas por sólo 1 expresión"
            If isLanguage("EN") Then message_in = "User functions contain one expression only"

        ' The text reports a loop among user functions. It does not name which functions take
        ' part.
        Case rdxapi.enumCodeError.ERR_INFINITE_LOOP
            If isLanguage("ES") Then message_in = "Ciclo infinito encontrado en las funciones de usuario"
            If isLanguage("EN") Then message_in = "Infinite loop found in user functions"

        Case rdxapi.enumCodeError.ERR_EXP_UNDERFLOW
            If isLanguage("ES") Then message_in = "'Underflow' numérico"
            If isLanguage("EN") Then message_in = "Numerical Underflow"

        Case rdxapi.enumCodeError.ERR_EXP_OVERFLOW
            If isLanguage("ES") Then message_in = "'Overflow' numérico"
            If isLanguage("EN") Then message_in = "Numerical Overflow"

        Case rdxapi.enumCodeError.ERR_EXP_INDEFINITE
            If isLanguage("ES") Then message_in = "Función evaluada en un punto donde no está definida"
            If isLanguage("EN") Then message_in = "Domain error. The function is not defined"

        ' Like the other evaluation-time codes, the text has no operand or position. The hex code
        ' in the prefix is the only extra detail the result carries.
        Case rdxapi.enumCodeError.ERR_DIVISION_BY_ZERO
            If isLanguage("ES") Then message_in = "División por cero"
            If isLanguage("EN") Then message_in = "Division by zero"

        Case rdxapi.enumCodeError.ERR_INVALID_ROUND_PRECISION
            ' The 0 to 15 digit range is text only here, like the identifier limit above.
            If isLanguage("ES") Then message_in = "El rango de precisión de redondeo es de 0 a 15 digitos"
            If isLanguage("EN") Then message_in = "The range of round's accuracy is 0 to 15 digits"

        Case rdxapi.enumCodeError.ERR_INTREMAINDER_NONINTEGRAL
            If isLanguage("ES") Then message_in = "Los parámetros de mod() deben ser integrales"
            If isLanguage("EN") Then message_in = "mod() function requires integral parameters"

        ' The text describes only one format fault, several '.' in a row. Other number format
        ' problems reported under this code would get the same text.
        Case rdxapi.enumCodeError.ERR_INVALID_NUMBER
            If isLanguage("ES") Then message_in = "Error de formato numérico. Se ha econtrado más de un '.' seguidos"
            If isLanguage("EN") Then message_in = "Numerical format error. More than one '.' found together"

        Case rdxapi.enumCodeError.ERR_NUMBER_TOO_LONG
            ' The 64-digit maximum is text only here, like the identifier limit above.
            If isLanguage("ES") Then message_in = "Expresión numérica demasiado larga. Tamaño máximo: 64 dígitos"
            If isLanguage("EN") Then message_in = "Numerical expression too long. Maximum length is 64 digits"

        Case rdxapi.enumCodeError.ERR_UNDEFINED_VAR
            If isLanguage("ES") Then message_in = "Identificador de constante o función no definido"
            If isLanguage("EN") Then message_in = "Undefined function or constant identifier"

        Case rdxapi.enumCodeError.ERR_FUNC_REQUIERE_PARENTESIS
            If isLanguage("ES") Then message_in = "Falta '(' tras al identificador de una función"
            If isLanguage("EN") Then message_in = "Missing symbol'(' after function identifier"

        ' This is an explicit rdxapi member with the text "Unknown Error". It is distinct from
        ' Case Else's "Unclassified Error", so the two texts show whether the code was a named
        ' member.
        Case rdxapi.enumCodeError.ERR_PARSER_ERROR_UNKNOWN
            If isLanguage("ES") Then message_in = "Error desconocido"
            If isLanguage("EN") Then message_in = "Unknown Error"

        ' The text names rand() but not which parameter, so it does not say which limit was out of
        ' order.
        Case rdxapi.enumCodeError.ERR_LOWLIMIT_BIGGER_UPLIMIT
            If isLanguage("ES") Then message_in = "Error en los parámetros de la función rand()"
            If isLanguage("EN") Then message_in = "Error found in rand() function parameters"

        Case rdxapi.enumCodeError.ERR_PARENTHESIS_EMPTY_INSIDE
            If isLanguage("ES") Then message_in = "Error. Los paréntesis deben contener alguna expresión"
            If isLanguage("EN") Then message_in = "Error. Parentheses must contain something"

        ' This and several later texts contain Γ and Ψ besides accented letters. The source file's
        ' encoding has to keep these characters for the messages to display as written.
        Case rdxapi.enumCodeError.ERR_GAMMA_INTEGER_BELOW_ZERO
            If isLanguage("ES") Then message_in = "Función Γ(x) no definida para enteros negativos o factorial negativo."
            If isLanguage("EN") Then message_in = "Domain error. Γ(x) function is not defined for negative integers."

        ' Overflow has separate texts for Γ(x) here and Ψ(x) further down. The generic
        ' ERR_EXP_OVERFLOW text is used for other cases.
        Case rdxapi.enumCodeError.ERR_GAMMA_OVERFLOW
            If isLanguage("ES") Then message_in = "'Overflow' en función Γ(x)"
            If isLanguage("EN") Then message_in = "Overflow in Γ(x) function"

        ' The domain limit x<=0 appears only in the text. Nothing in this function tests x.
        Case rdxapi.enumCodeError.ERR_LOGGAMMA_UNDEFINED
            If isLanguage("ES") Then message_in = "Función ln Γ(x) no definida para x<=0"
            If isLanguage("EN") Then message_in = "Domain error. ln Γ(x) function is not defined for x<=0"

        Case rdxapi.enumCodeError.ERR_ATOBIG_GAMMA_PAX
            If isLanguage("ES") Then message_in = "No se puede calcular la función gamma regularizada P o Q con la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate the regularized Gamma function P or Q. Requested accuracy too high"

        ' The text is the same as for ERR_ATOBIG_GAMMA_PAX, so only the hex code tells the P case
        ' from the Q case.
        Case rdxapi.enumCodeError.ERR_ATOBIG_GAMMA_QAX
            If isLanguage("ES") Then message_in = "No se puede calcular la función gamma regularizada P o Q con la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate the regularized Gamma function P or Q. Requested accuracy too high"

        ' This P case and the next Q case have different texts. The two accuracy codes above share
        ' one text.
        Case rdxapi.enumCodeError.ERR_GAMMAP_INVALID_ARGUMENTS
            If isLanguage("ES") Then message_in = "Error en los parámetros de función gamma regularizada P"
            If isLanguage("EN") Then message_in = "Error found in the parameters of regularized Gamma function P"

        Case rdxapi.enumCodeError.ERR_GAMMAQ_INVALID_ARGUMENTS
            If isLanguage("ES") Then message_in = "Error de parámetros en función gamma regularizada Q"
            If isLanguage("EN") Then message_in = "Error found in the parameters of regularized Gamma function Q"

        ' This text reports an accuracy that cannot be reached. The parameter-error text for the
        ' regularized Beta function is the one under the next Case.
        Case rdxapi.enumCodeError.ERR_INCBETA_BAD_PARAMS
            If isLanguage("ES") Then message_in = "No se puede calcular la función Beta regulariazada con la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate the regularized beta function. Requested accuracy too high"

        Case rdxapi.enumCodeError.ERR_IBETRA_BAD_X
            If isLanguage("ES") Then message_in = "Error de parámetros en función Beta regularizada"
            If isLanguage("EN") Then message_in = "Error found in the parameters of regularized Beta function"

        ' Overflow, underflow and negative-integer problems for Ψ(x) each have their own Case.
        ' That lets the prefix and the text both identify which one occurred.
        Case rdxapi.enumCodeError.ERR_DIGAMMA_PARAM_OVERFLOW
            If isLanguage("ES") Then message_in = "'Overflow' en función Ψ(x)"
            If isLanguage("EN") Then message_in = "Overflow in Ψ(x) function"

        Case rdxapi.enumCodeError.ERR_DIGAMMA_PARAM_UNDERFLOW
            If isLanguage("ES") Then message_in = "'Underflow' en función Ψ(x)"
            If isLanguage("EN") Then message_in = "Underflow in Ψ(x) function"

        Case rdxapi.enumCodeError.ERR_DIGAMMA_NEGATIVE_INT
            If isLanguage("ES") Then message_in = "Error de parámetros en función Ψ(x)"
            If isLanguage("EN") Then message_in = "Error found in the parameters of Ψ(x) function"

        ' Only the English text shows the derivative symbol. The Spanish text names the symbol
        ' without printing it.
        Case rdxapi.enumCodeError.ERR_DERIVATIVE_REQUIERE_PAREN
            If isLanguage("ES") Then message_in = "Falta '(' tras al símbolo de derivación en una función"
            ' The doubled quotes put a literal " into the text, so the user sees the apostrophe
            ' derivative symbol wrapped in double quotes.
            If isLanguage("EN") Then message_in = "Missing symbol '(' after function derivative symbol ""'"""

        Case rdxapi.enumCodeError.ERR_DERIFEATURE_UNAVAILABLE
            If isLanguage("ES") Then message_in = "Método de derivación no disponible para función"
            If isLanguage("EN") Then message_in = "Derivative method not available for such function"

        ' The text requires 'H0' to be positive. This module also has its own
        ' EVAL_ERROR_H_NEGATIVE text, which names no parameter.
        Case rdxapi.enumCodeError.ERR_DERIVATIVE_INVALID_FUNC_INTERVAL
            If isLanguage("ES") Then message_in = "El parámetro 'H0' en derivación numérica deber ser positivo"
            If isLanguage("EN") Then message_in = "Section of numerical derivatives. The parameter 'H0' must be positive"

        Case rdxapi.enumCodeError.ERR_DERIVATIVE_INVALID_ACCURACY
            If isLanguage("ES") Then message_in = "Precisión requerida demasiado elevada en método de derivación"
            If isLanguage("EN") Then message_in = "Section of numerical derivatives. Requested accuracy too high"

        ' The text names 'N' in the Lagrange method but does not state the accepted range.
        Case rdxapi.enumCodeError.ERR_DERIVATIVE_INVALID_LAGRANGE_N
            If isLanguage("ES") Then message_in = "Parámetro 'N' inválido en método de Lagrange para derivación numérica"
            If isLanguage("EN") Then message_in = "Section of numerical derivatives. Invalid parameter 'N' in Lagrange method"

        Case rdxapi.enumCodeError.ERR_DERIVATIVE_SYNTAX_ERROR
            If isLanguage("ES") Then message_in = "Error de syntaxis en el uso de derivadas"
            If isLanguage("EN") Then message_in = "Syntax error in numerical derivative"

        Case rdxapi.enumCodeError.ERR_INVALID_PROTOTYPE
            If isLanguage("ES") Then message_in = "Prototipo no válido de función de usuario"
            If isLanguage("EN") Then message_in = "Invalid prototype in user function"

        Case rdxapi.enumCodeError.ERR_PARAMETER_EXPECTED
            If isLanguage("ES") Then message_in = "Error de sintáxis en declaración de función de usuario. Se esperaba parámetro"
            If isLanguage("EN") Then message_in = "Syntax error in user function declaration. Parameter expected."

        Case rdxapi.enumCodeError.ERR_TOOMANY_PARAMS
            If isLanguage("ES") Then message_in = "Error de sintáxis en declaración de función de usuario. Demasiados parámetros"
            If isLanguage("EN") Then message_in = "Syntax error in user function declaration. Too many parameters"

        ' This is the only text here about deleting. It says the function is still referenced by
        ' other functions or constants.
        Case rdxapi.enumCodeError.ERR_DEPENDENCY_CANNOTDELETE
            If isLanguage("ES") Then message_in = "La función no se puede eliminar al estar referenciada desde otras funciones o constantes"
            If isLanguage("EN") Then message_in = "The function cannot be deleted because it is referenced from other functions or constants"

        ' The text is hedged, saying only "potential" error, since it reports a parameter count
        ' that may be wrong.
        Case rdxapi.enumCodeError.ERR_ERROR_FUNC_PARAMS
            If isLanguage("ES") Then message_in = "Posible error en el número de parámetros de una función"
            If isLanguage("EN") Then message_in = "Potential error in function. Incorrect number of parameters"

        ' As with the derivative case, only the English text prints the '$' symbol.
        Case rdxapi.enumCodeError.ERR_INTEGRATION_REQUIERE_PAREN
            If isLanguage("ES") Then message_in = "Falta '(' tras al símbolo de integración en una función"
            If isLanguage("EN") Then message_in = "Missing symbol '(' after function integration symbol '$'"

        Case rdxapi.enumCodeError.ERR_INTEGRATION_INVALID_ACCURACY
            If isLanguage("ES") Then message_in = "Precisión requerida demasiado elevada en método de integración"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Requested accuracy too high"

        ' The text concerns Romberg's 'N'. The module's own EVAL_ERROR_* codes carry separate
        ' texts for extrapolation counts, and the two functions share no strings.
        Case rdxapi.enumCodeError.ERR_INTEGRATION_INVALID_MAXEXTRAPOL
            If isLanguage("ES") Then message_in = "Parámetro 'N' no válido en método de Romberg para integración definida"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Invalid parameter 'N' in Romberg method"

        Case rdxapi.enumCodeError.ERR_INTEGRATION_UNAVAILABLE
            If isLanguage("ES") Then message_in = "Método de integración no disponible para función"
            If isLanguage("EN") Then message_in = "Integration method not available for such function"

        ' The trapezoidal, Simpson and Romberg step limits each have a Case, so the text names the
        ' method whose precision could not be reached.
        Case rdxapi.enumCodeError.ERR_TRAPEZOIDAL_TOOMANY_STEPS
            If isLanguage("ES") Then message_in = "Método del trapecio. No se puede alcanzar la precisión deseada"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Requested accuracy to high in Trapezoidal rule"

        Case rdxapi.enumCodeError.ERR_SIMPSON_TOOMANY_STEPS
            If isLanguage("ES") Then message_in = "Método de Simpson. No se puede alcanzar la precisión deseada"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Requested accuracy to high in Simpson method"

        Case rdxapi.enumCodeError.ERR_ROMBERG_TOOMANY_STEPS
            If isLanguage("ES") Then message_in = "Método de Romberg. No se puede alcanzar la precisión deseada"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Requested accuracy to high in Romberg method"

        ' The Spanish text calls this an internal Romberg error. The English text calls it a
        ' polynomial interpolation error.
        Case rdxapi.enumCodeError.ERR_POLYNOMIAL_INTERPOLATION
            If isLanguage("ES") Then message_in = "Método de Romberg. Error interno al interpolar polinomio"
            If isLanguage("EN") Then message_in = "Section of numerical integration. Polynomial interpolation error in Romberg method"

        Case rdxapi.enumCodeError.ERR_INTEGRATION_BAD_LIMITS
            If isLanguage("ES") Then message_in = "Error en los límites de integración"
            If isLanguage("EN") Then message_in = "Numerical integration error limits"

        Case rdxapi.enumCodeError.ERR_INTEGRATION_SYNTAX_ERROR
            If isLanguage("ES") Then message_in = "Error de sintáxis en el uso de la integración definida"
            If isLanguage("EN") Then message_in = "Syntax error in numerical integration"

        ' Ei(x) and En(x,n) each get one parameter text and one accuracy text, giving four Cases
        ' in all.
        Case rdxapi.enumCodeError.ERR_INTEGRAL_EI_NEG_ARGUMENT
            If isLanguage("ES") Then message_in = "Error en los parámetros de Ei(x)"
            If isLanguage("EN") Then message_in = "Error found in the parameters of Ei(x) function"

        Case rdxapi.enumCodeError.ERR_INTEGRAL_EI_CANNOT_CALCULATE
            If isLanguage("ES") Then message_in = "Error al calcular Ei(x). No se puede alcanzar la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate Ei(x). Requested accuracy too high"

        Case rdxapi.enumCodeError.ERR_INTEGRAL_EN_BAD_ARGS
            If isLanguage("ES") Then message_in = "Error en los parámetros de En(x,n)."
            If isLanguage("EN") Then message_in = "Error found in the parameters of En(x,n) function"

        Case rdxapi.enumCodeError.ERR_INTEGRAL_EN_CANNOT_CALCULATE
            If isLanguage("ES") Then message_in = "Error al calcular En(x,n). No se puede alcanzar la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate En(x,n). Requested accuracy too high"

        Case rdxapi.enumCodeError.ERR_INTEGRAL_SI_NO_ACCURACY
            If isLanguage("ES") Then message_in = "Error al calcular integral trigonométrica. No se puede alcanzar la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate trigonometric integral. Requested accuracy too high"

        ' The English text is identical to ERR_INTEGRAL_SI_NO_ACCURACY, so in English only the hex
        ' code distinguishes the two.
        Case rdxapi.enumCodeError.ERR_INTEGRAL_CI_UNDEFINED
            If isLanguage("ES") Then message_in = "Error al calcular integral trigonométrica. Precisión requerida demasiado elevada."
            If isLanguage("EN") Then message_in = "Cannot calculate trigonometric integral. Requested accuracy too high"

        ' The domain limit x <= 0 is stated only in the text, like the ln Γ(x) case above.
        Case rdxapi.enumCodeError.ERR_INTEGRAL_CHI_UNDEFINED
            If isLanguage("ES") Then message_in = "Integral de coseno hiperbólico no definida para en x <= 0"
            If isLanguage("EN") Then message_in = "Domain error. Hyperbolic cosine integral not defined for x <= 0"

        ' This is the last named Case. Any value not matched by a Case above falls to Case Else
        ' below.
        Case rdxapi.enumCodeError.ERR_INTERGAL_FRESNEL_NO_ACCURACY
            If isLanguage("ES") Then message_in = "Error al calcular integral de Fresnel. No se puede alcanzar la precisión requerida"
            If isLanguage("EN") Then message_in = "Cannot calculate Fresnel integral. Requested accuracy too high"

        ' Any code not listed above ends here, including a value that is not a defined member of
        ' rdxapi.enumCodeError. The hex prefix still shows its number.
        Case Else
            If isLanguage("ES") Then message_in = "Error no clasificado"
            If isLanguage("EN") Then message_in = "Unclassified Error"

    End Select

    ' Format "X" on an enum prints the underlying number in hexadecimal, zero-padded to two digits
    ' per byte of the underlying type. For an Integer-based enum, the value 26 gives "0x0000001A".
    ' The number is printed even for codes that fell into Case Else, so an unlisted code can still
    ' be traced.
    Dim str_hex_errorcode As String = "0x" & parser_code.ToString("X")

    ' ES is tested first and Return leaves at once, so if both language tests held, the Spanish
    ' text would be returned.
    If (isLanguage("ES")) Then Return "Código de error " & str_hex_errorcode & ". " & message_in
    If (isLanguage("EN")) Then Return "Error code " & str_hex_errorcode & ". " & message_in

    ' This line is reached only when neither language test holds. The result is then Nothing.
    Return Nothing

End Function
End Module
