''' <summary>
''' Binds the managed program to the native rdxparser.dll through platform-invoke declarations, and
''' defines the enums and structures those calls exchange. Expressions live in packs, each addressed
''' by an Int32 id plus a string, and are added, set, evaluated and read back by expression id. User
''' functions and constants are keyed by name alone, with no pack. Most calls report their outcome
''' as an enumCodeError value, while the count calls return plain Int32 numbers. The built-in
''' listing calls need arrays sized from the matching count call and filled with structures whose
''' buffers were allocated beforehand.
''' </summary>
Module rdxapi
    ''' <summary>
    ''' rxInsertPack types this argument as Int32, so the member's numeric value, 1 or -1, is what
    ''' crosses to the DLL.
    ''' </summary>
    Public Enum enumInsertPack
        INSERT_AFTER = 1
        INSERT_BEFORE = -1
    End Enum

    ''' <summary>
    ''' Enum arguments marshal as their underlying Int32, so these numbers are what the DLL receives
    ''' and must stay aligned with its numbering.
    ''' </summary>
    Public Enum enumDerivativeMethod

        DERIVATIVE_RIDDERS = 0
        DERIVATIVE_CENTER_POINT = 1
        DERIVATIVE_LAGRANGE = 2
    End Enum

    ''' <summary>
    ''' Passed by value to rxSetIntegrationMethod in the same way as the derivative choice.
    ''' </summary>
    Public Enum enumIntegrationMethod

        INTEGRATION_TRAPEZOIDAL = 0
        INTEGRATION_SIMPSON = 1
        INTEGRATION_ROMBERG = 2
    End Enum

    ''' <summary>
    ''' String parameters in a plain Declare are marshaled as ANSI text. The pack-to-pack calls take
    ''' a source id and string, followed by a target id and string.
    ''' </summary>
    Declare Function rxCopyPack Lib "rdxparser.dll" (ByVal source_pack_id As Int32, ByVal s1 As String, ByVal target_pack_id As Int32, ByVal s2 As String) As enumCodeError

    Declare Function rxMergePack Lib "rdxparser.dll" (ByVal source_pack_id As Int32, ByVal s1 As String, ByVal target_pack_id As Int32, ByVal s2 As String) As enumCodeError

    ''' <summary>
    ''' The final argument carries an enumInsertPack value converted to Int32.
    ''' </summary>
    Declare Function rxInsertPack Lib "rdxparser.dll" (ByVal source_pack_id As Int32, ByVal s1 As String, ByVal target_pack_id As Int32, ByVal s2 As String, ByVal index_var As Int32, ByVal id_var As String, ByVal enumInsertPack As Int32) As enumCodeError

    Declare Function rxAddExpression Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression As String) As enumCodeError

    Declare Function rxSetExpression Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression As String) As enumCodeError

    Declare Function rxSetInitValue Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression_id As String, ByVal expression_value As Double) As enumCodeError

    Declare Function rxSetExpressionCte Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression_id As String, ByVal expression_value As Double) As enumCodeError

    Declare Function rxDeleteExpression Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression_id As String) As enumCodeError

    Declare Function rxDeleteAllExpressions Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String) As enumCodeError

    ''' <summary>
    ''' The delegate is passed as an unmanaged function pointer, so it must stay referenced from
    ''' managed code for as long as the DLL may invoke it, or the garbage collector can reclaim it.
    ''' </summary>
    Declare Function rxEvaluateExpression Lib "rdxparser.dll" (ByVal callback As evalumain.CallbackEvaluator, ByVal pack_id As Int32, ByVal s As String, ByVal expression_id As String) As enumCodeError

    Declare Function rxStopEvaluation Lib "rdxparser.dll" () As enumCodeError

    ''' <summary>
    ''' The result comes back through the ByRef Double, passed as a pointer the DLL writes into,
    ''' separately from the returned code.
    ''' </summary>
    Declare Function rxGetValue Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String, ByVal expression_id As String, ByRef expression_result As Double) As enumCodeError

    Declare Function rxDeclareFunction Lib "rdxparser.dll" (ByVal function_id As String) As enumCodeError

    Declare Function rxSetFunction Lib "rdxparser.dll" (ByVal function_id As String, ByVal function_expression As String) As enumCodeError

    Declare Function rxDeleteFunction Lib "rdxparser.dll" (ByVal function_id As String) As enumCodeError

    Declare Function rxDeleteAllFunctions Lib "rdxparser.dll" () As enumCodeError

    ''' <summary>
    ''' Count calls return a plain Int32 rather than an error code.
    ''' </summary>
    Declare Function rxGetNumFunctions Lib "rdxparser.dll" () As Int32

    Declare Sub rxGetUserFunctions Lib "rdxparser.dll" (ByRef function_id() As String, ByRef function_expression() As String)

    Declare Function rxDeclareConstant Lib "rdxparser.dll" (ByVal constant_id As String) As enumCodeError

    Declare Function rxSetConstant Lib "rdxparser.dll" (ByVal constant_id As String, ByVal constant_value As Double) As enumCodeError

    Declare Function rxSetConstantExpression Lib "rdxparser.dll" (ByVal constant_id As String, ByVal constant_expression As String) As enumCodeError

    Declare Function rxDeleteConstant Lib "rdxparser.dll" (ByVal constant_id As String) As enumCodeError

    Declare Function rxDeleteAllConstants Lib "rdxparser.dll" () As enumCodeError

    Declare Function rxGetNumConstants Lib "rdxparser.dll" () As Int32

    ''' <summary>
    ''' Unlike rxGetUserFunctions, this one reports an error code.
    ''' </summary>
    Declare Function rxGetUserConstants Lib "rdxparser.dll" (ByRef constant_id() As String, ByRef constant_expression() As String) As enumCodeError

    Declare Function rxGetNumBuiltInFunctions Lib "rdxparser.dll" () As Int32

    Declare Function rxGetNumBuiltInConstants Lib "rdxparser.dll" () As Int32

    ''' <summary>
    ''' The array is marshaled as a pointer to its first element with no length passed, so the
    ''' caller must size it from rxGetNumBuiltInFunctions. In and Out copy the filled elements back
    ''' after the call.
    ''' </summary>
    Declare Sub rxGetBuiltInFunctions Lib "rdxparser.dll" (<Runtime.InteropServices.Out(), Runtime.InteropServices.[In](), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPArray)> ByVal info As DUO_FUNC_LIST())

    Declare Sub rxGetBuiltInConstants Lib "rdxparser.dll" (<Runtime.InteropServices.Out(), Runtime.InteropServices.[In](), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPArray)> ByVal info As DUO_CONSTANTS_LIST())

    ''' <summary>
    ''' Auto normally marshals strings as Unicode on current Windows, but the LPStr attributes force
    ''' single-byte text for both numbers here. The StringBuilder serves as the output buffer, so
    ''' its capacity must be set large enough for the converted digits before the call.
    ''' </summary>
    Declare Auto Function rxBaseNumConvers Lib "rdxparser.dll" Alias "rxBaseNumConvers" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal input_number As String, ByVal input_base As Int32, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal output_number As System.Text.StringBuilder, ByVal output_base As Int32, ByVal num_bits As Int32) As enumCodeError

    ''' <summary>
    ''' Without MarshalAs, Auto picks the character set, so these strings can travel as Unicode,
    ''' unlike those of rxBaseNumConvers.
    ''' </summary>
    Declare Auto Function rxGrayConversion Lib "rdxparser.dll" Alias "rxGrayConversion" (ByVal input_number As String, ByVal output_number As System.Text.StringBuilder, ByVal input_base As Int32, ByVal to_gray As Int32) As enumCodeError

    Declare Function rxSetAngleMode Lib "rdxparser.dll" (ByVal angle_mode As enumAngleMode) As enumCodeError

    Declare Function rxSetDerivativeMethod Lib "rdxparser.dll" (ByVal method As enumDerivativeMethod, ByVal function_step As Double, ByVal more_args As Double) As enumCodeError

    Declare Function rxSetIntegrationMethod Lib "rdxparser.dll" (ByVal method As enumIntegrationMethod, ByVal result_accuracy As Double, ByVal max_iterations As Int32, ByVal more_args As Int32) As enumCodeError

    Declare Function rxSendMagicKey Lib "rdxparser.dll" (ByVal magic_key As String) As enumCodeError

    Declare Function rxGetNumPacks Lib "rdxparser.dll" () As Int32

    Declare Function rxDeletePack Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String) As enumCodeError

    Declare Function rxDeleteAllPacks Lib "rdxparser.dll" () As enumCodeError

    Declare Function rxDeclarePack Lib "rdxparser.dll" (ByVal pack_id As Int32, ByVal s As String) As enumCodeError

    ''' <summary>
    ''' Sequential layout follows field order, so the order and types must match the DLL's record.
    ''' The pointer fields hold unmanaged text buffers rather than managed strings.
    ''' </summary>
    Public Structure DUO_FUNC_LIST

        Public _type As Int32
        Public _id As IntPtr
        Public _description As IntPtr

        ''' <summary>
        ''' Reserves size bytes for the identifier and four times that for the description; New(32)
        ''' reserves 32 and 128 bytes. AllocHGlobal memory is not collected, so each pointer needs
        ''' Marshal.FreeHGlobal once its text has been read. A structure made with the default
        ''' parameterless constructor keeps both pointers at zero.
        ''' </summary>
        Public Sub New(ByVal size As Int32)
            ' Initialize unmanaged memory to hold the array.
            _id = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * size)
            _description = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * 4 * size)
        End Sub
    End Structure

    ''' <summary>
    ''' The Double sits between two pointers, so alignment affects the field offsets, and the field
    ''' order must not be rearranged.
    ''' </summary>
    Public Structure DUO_CONSTANTS_LIST
        Public _type As Int32
        Public _id As IntPtr
        Public _value As Double
        Public _description As IntPtr

        Public Sub New(ByVal size As Int32)
            ' Initialize unmanaged memory to hold the array.
            _id = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * size)
            _description = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * 4 * size)
        End Sub
    End Structure

    Public Enum enumAngleMode
        ANGLE_RADIANS = 0
        ANGLE_DEGREES = 1
    End Enum

    ''' <summary>
    ''' The Int32 returned by the DLL is read as this enum, so each value must equal the native
    ''' code, and a code with no member here still arrives as its bare number. Values fall into
    ''' numeric ranges: 0-3 general, 16-19 identifiers, 256 onward packs, 512 symbols, 768 parsing,
    ''' 1024 math. After those come the special-function, derivative, prototype, base-conversion and
    ''' integration families.
    ''' </summary>
    Public Enum enumCodeError

        ERR_NO_ERROR = 0
        ERR_OUTOF_MEMORY = 1
        ERR_EVALUATOR_THREAD_RUNNING = 2
        ERR_EVALUATOR_ABORTED = 3

        ERR_BUILTIN_ID = 16
        ERR_ID_TOO_LONG = 17
        ERR_INVALID_CHARACTERS = 18
        ERR_NUMERIC_ID = 19

        ERR_PACKID_EXISTS = 256
        ERR_PACKID_INEXISTENT = 257
        ERR_SOURCEPACKID_INEXISTENT = 258
        ERR_TARGETPACKID_INEXISTENT = 259
        ERR_PACK_SOURCE_TARGET_IDEM = 260
        ERR_SOURCEPACK_EMPTY = 261
        ERR_TARGETPACK_EMPTY = 262
        ERR_CANNOT_MERGE_PACKS = 263

        ERR_SYMBOL_EXISTS = 512
        ERR_SYMBOL_INEXISTENT = 513

        'parse
        ERR_EMPTY_ID = 768
        ERR_USERFNC_LOCALVAR_EQUAL = 769
        ERR_EMPTY_VALUE = 770
        ERR_PARENTHESIS_UNBALANCED = 771

        ERR_EXPID_EXISTS = 772
        ERR_EXPID_INEXISTENT = 773
        ERR_EMPTY_EXPRESSION = 774
        ERR_EXPR_MISSING_ASSIGNEMENT = 775
        ERR_EXPR_SYNTAX_ERROR = 776
        ERR_INVALID_EXPRESSION_INDEX = 777
        ERR_EXPID_REDEFINITION = 778
        ERR_INVALID_NUMERIC_EXP = 779
        ERR_TOOMANY_EXPRESSIONS = 780
        ERR_INFINITE_LOOP = 781
        ERR_PARENTHESIS_EMPTY_INSIDE = 782
        'math expressions ERR_'S
        ERR_EXP_UNDERFLOW = 1024
        ERR_EXP_OVERFLOW = 1025
        ERR_EXP_INDEFINITE = 1026
        ERR_DIVISION_BY_ZERO = 1027
        ERR_INVALID_ROUND_PRECISION = 1028
        ERR_INTREMAINDER_NONINTEGRAL = 1029
        ERR_FUNCTION_DISCONTINUITY = 1031
        ERR_INTDIVISION_NONINTEGRAL = 1032
        ERR_INVALID_NUMBER = 1033
        ERR_NUMBER_TOO_LONG = 1034

        ERR_UNDEFINED_VAR = 1035
        ERR_FUNC_REQUIERE_PARENTESIS = 1036

        ERR_PARSER_ERROR_UNKNOWN = 1038
        ERR_LOWLIMIT_BIGGER_UPLIMIT = 1039


        'gamma family errors
        ERR_GAMMA_INTEGER_BELOW_ZERO = 1280 'x is a negative integer
        ERR_GAMMA_OVERFLOW = 1281
        ERR_LOGGAMMA_UNDEFINED = 1282

        ERR_ATOBIG_GAMMA_PAX = 1284
        ERR_ATOBIG_GAMMA_QAX = 1285

        ERR_GAMMAP_INVALID_ARGUMENTS = 1286
        ERR_GAMMAQ_INVALID_ARGUMENTS = 1287

        'beta family erroes
        ERR_INCBETA_BAD_PARAMS = 1288
        ERR_IBETRA_BAD_X = 1289

        ERR_DIGAMMA_PARAM_OVERFLOW = 1290
        ERR_DIGAMMA_PARAM_UNDERFLOW = 1291
        ERR_DIGAMMA_NEGATIVE_INT = 1292

        'derivative erroes
        ERR_DERIVATIVE_REQUIERE_PAREN = 1301
        ERR_DERIFEATURE_UNAVAILABLE = 1302
        ERR_DERIVATIVE_INVALID_FUNC_INTERVAL = 1303
        ERR_DERIVATIVE_INVALID_LAGRANGE_N = 1304
        ERR_DERIVATIVE_INVALID_ACCURACY = 1305
        ERR_DERIVATIVE_SYNTAX_ERROR = 1306

        'prototypes
        ERR_INVALID_PROTOTYPE = 1317
        ERR_PARAMETER_EXPECTED = 1318
        ERR_TOOMANY_PARAMS = 1319
        ERR_DEPENDENCY_CANNOTDELETE = 1320
        ERR_ERROR_FUNC_PARAMS = 1321

        ' Base number conversions
        ERR_INVALID_NUMBER_BASE = 1360
        ERR_INVALID_DIGIT = 1361
        ERR_MISSING_NUMBER = 1362
        ERR_INVALID_NUMBITS = 1363
        ERR_OVERFLOW_SIZEBITS = 1364
        ERR_OVERFLOW_SIZENUMBER = 1365
        ERR_NUMBER_MUSTBE_POSITIVE = 1366

        'integration errors
        ERR_INTEGRATION_REQUIERE_PAREN = 1536
        ERR_INTEGRATION_INVALID_ACCURACY = 1537
        ERR_INTEGRATION_INVALID_MAXEXTRAPOL = 1538
        ERR_INTEGRATION_UNAVAILABLE = 1539
        ERR_TRAPEZOIDAL_TOOMANY_STEPS = 1540
        ERR_SIMPSON_TOOMANY_STEPS = 1541
        ERR_ROMBERG_TOOMANY_STEPS = 1542
        ERR_POLYNOMIAL_INTERPOLATION = 1543
        ERR_INTEGRATION_BAD_LIMITS = 1544
        ERR_INTEGRATION_SYNTAX_ERROR = 1545

        'factorial library errors
        ERR_FACTORIAL_OVERFLOW = 1600
        ERR_FACTORIAL_NEG_INTEGER = 1601

        'exponential integral Ei library errors
        ERR_INTEGRAL_EI_NEG_ARGUMENT = 1616
        ERR_INTEGRAL_EI_CANNOT_CALCULATE = 1617

        'exponential integral En library errors
        ERR_INTEGRAL_EN_BAD_ARGS = 1618
        ERR_INTEGRAL_EN_CANNOT_CALCULATE = 1619

        'integral of sin(x)/x errors
        ERR_INTEGRAL_SI_NO_ACCURACY = 1620

        'integral in of cos(x)/x errors
        ERR_INTEGRAL_CI_UNDEFINED = 1621
        ERR_INTEGRAL_CI_NO_ACCURACY = 1622

        ERR_INTEGRAL_CHI_UNDEFINED = 1623

        'Integral fresnel errors
        ERR_INTERGAL_FRESNEL_NO_ACCURACY = 1624

        'sdk errors
        ERR_NO_SDK_LICENSE = 1863
    End Enum
End Module
