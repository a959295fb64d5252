Option Explicit On
Option Strict On

' NEXLANG.VB
' ZenvodorFunc 1.0 year 2003, multi-language module.
'
' Developed using Microsoft VB.NET Express Edition .NET
' Language support for Evaludump
'

Module ZenvodorLang

#Region "Public objects"

    '--- Help files ---

    Public HELP_FILE_SP As String = "ZenvodorFunc_sp.chm"
    ''' <summary>
    ''' These two are fields, not constants, so any code can reassign them at run time. Every other
    ''' text in this module is fixed at compile time.
    ''' </summary>
    Public HELP_FILE_EN As String = "ZenvodorFunc_en.chm"

#Region "Common terms and other strings"

#Region "Spanish Language"

    '--- TELP TRIGO SP ---

    Public Const LANG_TRIGO_ACOS_SP As String = "acos(x): Inversa del coseno"
    ''' <summary>
    ''' Every description here opens with the call form as the user would type it, argument names
    ''' included, and then the wording. getLangNativeDesc returns the whole literal unchanged, so
    ''' whatever is shown after a lookup is exactly this string, call form and all.
    ''' </summary>
    Public Const LANG_TRIGO_ACOSEC_SP As String = "acosec(x). Inversa de la cosecante"
    Public Const LANG_TRIGO_ACOTAN_SP As String = "acotan(x). Inversa de la cotangente"
    Public Const LANG_TRIGO_ASEC_SP As String = "asec(x). Inversa de la secante"
    ''' <summary>
    ''' The description key for each entry is the constant name with LANG_ replaced by DESC_ and the
    ''' language suffix dropped. This one is reached with DESC_TRIGO_ASIN, and its English twin is
    ''' reached with the same key.
    ''' </summary>
    Public Const LANG_TRIGO_ASIN_SP As String = "asin(x): Inversa del seno"
    Public Const LANG_TRIGO_ATAN_SP As String = "atan(x): Inversa de la tangente"
    ''' <summary>
    ''' The [-PI, PI] range is prose shown to the user. Nothing in this module computes or checks an
    ''' angle, so a change in how the evaluator handles atan2 would leave this text and its English
    ''' twin exactly as they are.
    ''' </summary>
    Public Const LANG_TRIGO_ATAN2_SP As String = "atan2(x,y): Devuelve el ángulo cuya tangente es y/x en el rango [-PI, PI] radianes"
    Public Const LANG_TRIGO_COS_SP As String = "cos(x): Coseno"
    Public Const LANG_TRIGO_COSEC_SP As String = "cosec(x): Cosecante"
    Public Const LANG_TRIGO_COTAN_SP As String = "cotan(x): Cotangente"
    ''' <summary>
    ''' As a Const, this text is copied into every place that uses it when the program is compiled.
    ''' There is no run-time table to patch, so rewording it means editing the literal and
    ''' rebuilding.
    ''' </summary>
    Public Const LANG_TRIGO_COVERS_SP As String = "covers(x): Coseno verso"
    Public Const LANG_TRIGO_DTOR_SP As String = "dtor(x): Conversión de grados sexagesimales a radianes"
    Public Const LANG_TRIGO_EXSEC_SP As String = "exsec(x): Exsecante"
    ''' <summary>
    ''' The single quotes around y are ordinary characters inside the literal. In a VB string only a
    ''' double quote has to be written twice, so texts like this one need no escaping.
    ''' </summary>
    Public Const LANG_TRIGO_GD_SP As String = "gd(y): Devuelve la latitud respecto a la posición vertical 'y' en la proyección de Mercator"
    Public Const LANG_TRIGO_HAVERS_SP As String = "havers(x): Mitad del seno verso"
    ''' <summary>
    ''' The argument is called L here, not x. The call form in this text and in its English twin is
    ''' the only place in this module where that name is given to the user.
    ''' </summary>
    Public Const LANG_TRIGO_INVGD_SP As String = "invgd(L): Devuelve la posición vertical en la proyección de Mercator en términos de la latitud 'L'"
    Public Const LANG_TRIGO_RTOD_SP As String = "rtod(x): Conversión de radianes a grados sexagesimales"
    Public Const LANG_TRIGO_SEC_SP As String = "sec(x): Secante"
    Public Const LANG_TRIGO_SIN_SP As String = "sin(x): Seno"
    ''' <summary>
    ''' Lookup goes through the key DESC_TRIGO_SINC. A shorter key such as DESC_TRIGO_SIN is a
    ''' separate Case that returns the sine text, because Select Case needs the whole string to
    ''' match, not a prefix.
    ''' </summary>
    Public Const LANG_TRIGO_SINC_SP As String = "sinc(x): Función de muestreo o seno cardinal"
    Public Const LANG_TRIGO_TAN_SP As String = "tan(x): Tangente"
    ''' <summary>
    ''' The trigonometric entries are listed alphabetically by function name. The English block and
    ''' the Cases in getLangNativeDesc keep that order, so reading the three lists side by side
    ''' shows at once whether any entry lacks a twin or a Case.
    ''' </summary>
    Public Const LANG_TRIGO_VERS_SP As String = "vers(x): Seno verso"

    '--- TELP HIPER SP ---

    Public Const LANG_HIPER_ACOSECH_SP As String = "acosech(x): Inversa de la cosecante hiperbólica"
    ''' <summary>
    ''' The hyperbolic group has the same layout as the trigonometric one: twelve texts, each with
    ''' an English twin under the same name ending in _EN and a Case keyed DESC_HIPER_ followed by
    ''' the function name.
    ''' </summary>
    Public Const LANG_HIPER_ACOSH_SP As String = "acosh(x): Inversa del coseno hiperbólico"
    Public Const LANG_HIPER_ACOTANH_SP As String = "acotanh(x): Inversa de la cotangente hiperbólica"
    Public Const LANG_HIPER_ASECH_SP As String = "asech(x): Inversa de la secante hiperbólica"
    Public Const LANG_HIPER_ASINH_SP As String = "asinh(x): Inversa del seno hiperbólico"
    Public Const LANG_HIPER_ATANH_SP As String = "atanh(x): Inversa de la tangente hiperbólica"
    Public Const LANG_HIPER_COSECH_SP As String = "cosech(x): Cosecante hiperbólica"
    ''' <summary>
    ''' For example, getLangNativeDesc("DESC_HIPER_COSH") returns this text when isLanguage("ES") is
    ''' true. When that is false and isLanguage("EN") is true, it returns "cosh(x): Hyperbolic
    ''' cosine".
    ''' </summary>
    Public Const LANG_HIPER_COSH_SP As String = "cosh(x): Coseno hiperbólico"
    Public Const LANG_HIPER_COTANH_SP As String = "cotanh(x): Cotangente hiperbólica"
    Public Const LANG_HIPER_SECH_SP As String = "sech(x): Secante hiperbólica"
    Public Const LANG_HIPER_SINH_SP As String = "sinh(x): Seno hiperbólico"
    Public Const LANG_HIPER_TANH_SP As String = "tanh(x): Tangente hiperbólica"

    '--- TELP EXPO SP ---

    Public Const LANG_EXPO_ANTILN_SP As String = "exp(x): Inversa del logaritmo natural"
    ''' <summary>
    ''' The call form puts the base first and x second, and that order is what the user reads. This
    ''' module does not tie the text to the argument order the evaluator expects, so any change
    ''' there has to be copied into both texts by hand.
    ''' </summary>
    Public Const LANG_EXPO_ANTILOG_SP As String = "antilog(b,x): Inversa del logaritmo general en base 'b' de 'x'"
    ''' <summary>
    ''' The base is typed into the literal as a fixed decimal. Nothing links it to a numeric value
    ''' anywhere, so it is only text for the user to read, and it stays identical in both languages.
    ''' </summary>
    Public Const LANG_EXPO_LN_SP As String = "ln(x): Logaritmo natural o logaritmo en base 2.71828182845905"
    Public Const LANG_EXPO_LOG_SP As String = "log(b,x): Logaritmo general en base 'b' de 'x'"
    Public Const LANG_EXPO_LOG10_SP As String = "log10(x): Logaritmo común o logaritmo en base 10"
    ''' <summary>
    ''' The call form names the second argument r. The English twin's call form uses the same
    ''' letters, so the syntax shown to the user is the same whichever language is active.
    ''' </summary>
    Public Const LANG_EXPO_NTHROOT_SP As String = "nthroot(x,r): Devuelve la r-ésima raíz de 'x'"
    Public Const LANG_EXPO_SQRT_SP As String = "sqrt(x): Raíz cuadrada de 'x' o radical de 'x'"

    '--- TELP GAMMA SP ---

    Public Const LANG_GAMMA_BETA_SP As String = "beta(p,q): Function beta B(p,q)"
    ''' <summary>
    ''' The three beta entries differ in arity: two arguments for beta and three for the incomplete
    ''' and regularized forms. In this module, the call form at the start of each text is the only
    ''' statement of how many arguments each one takes.
    ''' </summary>
    Public Const LANG_GAMMA_BETAI_SP As String = "betai(a,b,x): Función beta incompleta B(a,b,x)"
    Public Const LANG_GAMMA_BETAREG_SP As String = "betareg(a,b,x): Función beta regularizada Ix(a,b)"
    ''' <summary>
    ''' The angle-bracket tokens such as &lt;alpha&gt;, &lt;psi_upper&gt;, &lt;gamma_upper&gt; and
    ''' &lt;gamma_lower&gt; are stored in the text exactly as written. Nothing in this module
    ''' replaces them with Greek letters.
    ''' </summary>
    Public Const LANG_GAMMA_DIGAMMA_SP As String = "digamma(<alpha>): Función digamma <psi_upper>(<alpha>)"
    ''' <summary>
    ''' Here &lt;gamma_upper&gt; stands for the function and &lt;alpha&gt; for its argument. The
    ''' same &lt;gamma_upper&gt; token also appears in the upper incomplete gamma text, so any
    ''' token-based rendering shows both with the same symbol.
    ''' </summary>
    Public Const LANG_GAMMA_GAMMA_SP As String = "gamma(<alpha>): Función gamma <gamma_upper>(<alpha>)"
    Public Const LANG_GAMMA_GAMMALN_SP As String = "gammaln(<alpha>): Función logaritmo de gamma ln<gamma_upper>(<alpha>)"
    ''' <summary>
    ''' A token can occur more than once in one text, as &lt;alpha&gt; does here. Code that turns
    ''' tokens into symbols has to replace every occurrence, for example with String.Replace, not
    ''' only the first one found.
    ''' </summary>
    Public Const LANG_GAMMA_GAMMALOW_SP As String = "gammalow(<alpha>,x): Función gamma incompleta inferior <gamma_lower>(<alpha>, x)"
    ''' <summary>
    ''' P and Q are plain letters, not angle-bracket tokens, so they show unchanged whatever is done
    ''' to the tokens. The same holds for the twin Q text and the English versions.
    ''' </summary>
    Public Const LANG_GAMMA_GAMMAP_SP As String = "gammaP(<alpha>,x): Función gamma regularizada P(<alpha>, x)"
    Public Const LANG_GAMMA_GAMMAQ_SP As String = "gammaQ(<alpha>,x): Función gamma regularizada Q(<alpha>, x)"
    Public Const LANG_GAMMA_GAMMAUP_SP As String = "gammaup(<alpha>,x): Función gamma incompleta superior <gamma_upper>(<alpha>, x)"

    '--- TELP INTEGRAL SP ---

    Public Const LANG_INTEGRAL_CFRES_SP As String = "CFres(x): Integral de Fresnel C(x)"
    ''' <summary>
    ''' Each Fresnel text states its relation to the base integral, here C1 in terms of C. The S
    ''' texts below repeat the pattern with S. These relations are prose only; nothing here
    ''' evaluates them.
    ''' </summary>
    Public Const LANG_INTEGRAL_CFRES1_SP As String = "CFres1(x): Integral de Fresnel C1(x) = C(sqrt(2/PI)x)"
    Public Const LANG_INTEGRAL_CFRES2_SP As String = "CFres2(x): Integral de Fresnel C2(x) = C(sqrt(2x/PI))"
    Public Const LANG_INTEGRAL_CHI_SP As String = "Chi(x): Función integral coseno hiperbólico"
    Public Const LANG_INTEGRAL_CI_SP As String = "Ci(x): Función integral coseno"
    Public Const LANG_INTEGRAL_EI_SP As String = "Ei(x): Integral exponencial"
    ''' <summary>
    ''' The function itself is called En, so the name carries EN in the middle as well as the
    ''' language suffix at the end. This is LANG_INTEGRAL_EN_SP, its twin is LANG_INTEGRAL_EN_EN,
    ''' and both are reached through DESC_INTEGRAL_EN.
    ''' </summary>
    Public Const LANG_INTEGRAL_EN_SP As String = "En(x, n): Integral exponencial generalizada En(x)"
    Public Const LANG_INTEGRAL_SFRES_SP As String = "SFres(x): Integral de Fresnel S(x)"
    Public Const LANG_INTEGRAL_SFRES1_SP As String = "SFres1(x): Integral de Fresnel S1(x) = S(sqrt(2/PI)x)"
    Public Const LANG_INTEGRAL_SFRES2_SP As String = "SFres2(x): Integral de Fresnel S2(x) = S(sqrt(2x/PI))"
    Public Const LANG_INTEGRAL_SHI_SP As String = "Shi(x): Función integral seno hiperbólico"
    Public Const LANG_INTEGRAL_SI_SP As String = "Si(x): Función integral seno"

    '--- TELP OTHERS SP ---

    Public Const LANG_OTHERS_ABS_SP As String = "abs(x): Valor absoluto de 'x'"
    ''' <summary>
    ''' Both Bessel texts put x before the order n in the call form. The user copies that order when
    ''' typing a call, so it has to agree with what the evaluator parses, and the English twins show
    ''' the same order.
    ''' </summary>
    Public Const LANG_OTHERS_BESSELJ_SP As String = "besselj(x,n): Función Bessel de primera clase de orden 'n' en 'x'"
    Public Const LANG_OTHERS_BESSELY_SP As String = "bessely(x,n): Función Bessel de segunda clase de orden 'n' en 'x'"
    Public Const LANG_OTHERS_CEIL_SP As String = "ceil(x): Devuelve el entero mayor que 'x' más próximo"
    Public Const LANG_OTHERS_FLOOR_SP As String = "floor(x): Devuelve el entero menor que 'x' más próximo"
    Public Const LANG_OTHERS_FRAC_SP As String = "frac(x): Devuelve la parte decimal de un número real"
    Public Const LANG_OTHERS_INT_SP As String = "int(x): Devuelve la parte entera de un número real"
    Public Const LANG_OTHERS_MAX_SP As String = "max(x,y): Devuelve el mayor del par 'x', 'y'"
    Public Const LANG_OTHERS_MIN_SP As String = "min(x,y): Devuelve el menor del par 'x','y'"
    Public Const LANG_OTHERS_MOD_SP As String = "mod(x,y): Devuelve el resto de x/y"
    ''' <summary>
    ''' The limits are named min and max in the call form. The error text that names rand() is
    ''' ERR_LOWLIMIT_BIGGER_UPLIMIT further down, and it also has one version per language.
    ''' </summary>
    Public Const LANG_OTHERS_RAND_SP As String = "rand(min,max): Genera un número aleatorio entre 'min' y 'max' usando métodos de Monte Carlo"
    ''' <summary>
    ''' This help text names d but gives no range for it. The 0 to 15 range appears only in
    ''' ERR_INVALID_ROUND_PRECISION_SP and its English twin, so a change of limit affects those
    ''' texts, not this one.
    ''' </summary>
    Public Const LANG_OTHERS_ROUND_SP As String = "round(x,d): Devuelve el redondeo de 'x' con 'd' dígitos válidos. Si 'd=0' redondea al entero más cercano"
    ''' <summary>
    ''' The three cases of the sign function are spelled out in full, with 'x' in quotes in each
    ''' sentence. The English twin lists the same three cases in the same order: negative, positive,
    ''' zero.
    ''' </summary>
    Public Const LANG_OTHERS_SGN_SP As String = "sgn(x): Función signo. Si 'x'<0 devuelve -1. Si 'x'>0 devuelve 1. Si 'x'=0 devuelve 0"

    '--- TELP CONSTANTS SP ---

    Public Const LANG_CONST_APERY_SP As String = "Apéry = 1.2020569031595942853997381000000"
    ''' <summary>
    ''' The constant texts are display strings only. Editing the digits changes what the user reads,
    ''' not any value this module computes. The Spanish and English texts for each constant are
    ''' identical, character for character.
    ''' </summary>
    Public Const LANG_CONST_BACKHOUSE_SP As String = "Backhouse = 1.4560749485826896713995953511165"
    Public Const LANG_CONST_BERSTEIN_SP As String = "Berstein = 0.2801694990238691330364364912307"
    Public Const LANG_CONST_CATALAN_SP As String = "Catalan = 0.9159655941772190150546035149321"
    ''' <summary>
    ''' The digits are stored as characters and nothing in this module parses them. However many
    ''' places follow the point, they are shown exactly as typed, with no rounding or conversion to
    ''' a floating-point value.
    ''' </summary>
    Public Const LANG_CONST_CHAMPER_SP As String = "Champernowne = 0.1234567891011121314151617181920"
    Public Const LANG_CONST_CHAPTER_SP As String = "Chapter = 1.2599210498948731647672106072782"
    Public Const LANG_CONST_COPERDO_SP As String = "Copeland-Erdos = 0.2357111317192329313741434753596"
    Public Const LANG_CONST_EUMAS_SP As String = "Euler-Mascheroni = 0.5772156649015328606065120900824"
    ''' <summary>
    ''' This is the only constant text with two equals signs: name, then exp(1), then the digits.
    ''' Splitting it on '=' gives three parts, not two, so code that expects a name and a value has
    ''' to take the last part as the value.
    ''' </summary>
    Public Const LANG_CONST_EXP1_SP As String = "Napier's EXP1 = exp(1) = 2.7182818284590452353602874713527"
    Public Const LANG_CONST_GOLDRAT_SP As String = "Golden Ratio = 1.6180339887498948482045868343656"
    Public Const LANG_CONST_GOMPERTZ_SP As String = "Gompertz = 0.5963473623231940743410784993693"
    Public Const LANG_CONST_LEHMER_SP As String = "Lehmer = 0.5926327182016361971040786049957"
    ''' <summary>
    ''' PI is the last constant in both languages and the last Case in getLangNativeDesc. Constants
    ''' are kept in alphabetical order of their names, so a new one slots into the same position in
    ''' all three lists.
    ''' </summary>
    Public Const LANG_CONST_PI_SP As String = "PI = 3.1415926535897932384626433832795"

#End Region

#Region "English Language"

    '--- TELP TRIGO EN ---

    Public Const LANG_TRIGO_ACOS_EN As String = "acos(x): Inverse cosine"
    ''' <summary>
    ''' The English block repeats the Spanish names with _EN in place of _SP, and every call form is
    ''' the same. Switching language therefore changes only the wording after the call form, never
    ''' the syntax shown to the user.
    ''' </summary>
    Public Const LANG_TRIGO_ACOSEC_EN As String = "acosec(x). Inverse cosecant"
    Public Const LANG_TRIGO_ACOTAN_EN As String = "acotan(x). Inverse cotangent"
    Public Const LANG_TRIGO_ASEC_EN As String = "asec(x). Inverse secant"
    Public Const LANG_TRIGO_ASIN_EN As String = "asin(x): Inverse sine"
    Public Const LANG_TRIGO_ATAN_EN As String = "atan(x): Inverse tangent"
    Public Const LANG_TRIGO_ATAN2_EN As String = "atan2(x,y):  Return the angle whose tangent is y/x in the range [-PI, PI] radians"
    Public Const LANG_TRIGO_COS_EN As String = "cos(x): Cosine"
    Public Const LANG_TRIGO_COSEC_EN As String = "cosec(x): Cosecant"
    Public Const LANG_TRIGO_COTAN_EN As String = "cotan(x): Cotangent"
    ''' <summary>
    ''' getLangNativeDesc returns this text only when isLanguage("ES") is false and isLanguage("EN")
    ''' is true. Because the Spanish check always comes first, this twin is never chosen while ES is
    ''' reported as active.
    ''' </summary>
    Public Const LANG_TRIGO_COVERS_EN As String = "covers(x): Coversine"
    Public Const LANG_TRIGO_DTOR_EN As String = "dtor(x): Conversion of sexagesimal degrees to radians"
    Public Const LANG_TRIGO_EXSEC_EN As String = "exsec(x): Exsecant"
    Public Const LANG_TRIGO_GD_EN As String = "gd(y): Return the latitude in terms of vertical position 'y' in the Mercator projection"
    Public Const LANG_TRIGO_HAVERS_EN As String = "havers(x): Half the versine"
    ''' <summary>
    ''' Like its Spanish twin, this text names the argument L rather than x, so the prototype shown
    ''' is the same in both languages.
    ''' </summary>
    Public Const LANG_TRIGO_INVGD_EN As String = "invgd(L): Return the vertical position in the Mercator projection in terms of latitude 'L'"
    Public Const LANG_TRIGO_RTOD_EN As String = "rtod(x): Conversion of radians to sexagesimal degrees"
    Public Const LANG_TRIGO_SEC_EN As String = "sec(x): Secant"
    Public Const LANG_TRIGO_SIN_EN As String = "sin(x): Sine"
    Public Const LANG_TRIGO_SINC_EN As String = "sinc(x): Sampling function or sine cardinal"
    Public Const LANG_TRIGO_TAN_EN As String = "tan(x): Tangent"
    ''' <summary>
    ''' VERS closes the English trigonometric group. It holds twenty-two texts, the same count as
    ''' the Spanish group and the trigonometric Cases in getLangNativeDesc.
    ''' </summary>
    Public Const LANG_TRIGO_VERS_EN As String = "vers(x): Versine"

    '--- TELP HIPER EN ---

    Public Const LANG_HIPER_ACOSECH_EN As String = "acosech(x): Inverse hyperbolic cosecant"
    Public Const LANG_HIPER_ACOSH_EN As String = "acosh(x): Inverse hyperbolic cosine"
    Public Const LANG_HIPER_ACOTANH_EN As String = "acotanh(x): Inverse hiperbolic cotangent"
    Public Const LANG_HIPER_ASECH_EN As String = "asech(x): Inverse hyperbolic secant"
    Public Const LANG_HIPER_ASINH_EN As String = "asinh(x): Inverse hyperbolic sine"
    ''' <summary>
    ''' Reached with DESC_HIPER_ATANH when the language is EN. The key carries no language mark; the
    ''' language is decided inside the Case, after the key has matched.
    ''' </summary>
    Public Const LANG_HIPER_ATANH_EN As String = "atanh(x): Inverse hyperbolic tangent"
    Public Const LANG_HIPER_COSECH_EN As String = "cosech(x): Hyperbolic cosecant"
    Public Const LANG_HIPER_COSH_EN As String = "cosh(x): Hyperbolic cosine"
    Public Const LANG_HIPER_COTANH_EN As String = "cotanh(x): Hyperbolic cotangent"
    Public Const LANG_HIPER_SECH_EN As String = "sech(x): Hyperbolic secant"
    Public Const LANG_HIPER_SINH_EN As String = "sinh(x): Hyperbolic sine"
    Public Const LANG_HIPER_TANH_EN As String = "tanh(x): Hyperbolic tangent"

    '--- TELP EXPO EN ---

    Public Const LANG_EXPO_ANTILN_EN As String = "exp(x): Inverse of the natural logarithm"
    ''' <summary>
    ''' The call form keeps the base before x, as in the Spanish text, so users switching language
    ''' see the same argument order.
    ''' </summary>
    Public Const LANG_EXPO_ANTILOG_EN As String = "antilog(b,x): Inverse of general logarithm to base 'b' of 'x'"
    ''' <summary>
    ''' The English text uses the same fixed decimal for the base as the Spanish one, so the two
    ''' texts are identical up to the colon and in that number.
    ''' </summary>
    Public Const LANG_EXPO_LN_EN As String = "ln(x): Natural logarithm or logarithm to base 2.71828182845905"
    Public Const LANG_EXPO_LOG_EN As String = "log(b,x): General logarithm to base 'b' of 'x'"
    Public Const LANG_EXPO_LOG10_EN As String = "log10(x): Common logarithm or logarithm to base 10"
    Public Const LANG_EXPO_NTHROOT_EN As String = "nthroot(x,r): Return the n-th root of 'x'"
    Public Const LANG_EXPO_SQRT_EN As String = "sqrt(x): Square root of 'x' or radical of 'x'"

    '--- TELP GAMMA EN ---

    Public Const LANG_GAMMA_BETA_EN As String = "beta(p,q): Beta function B(p,q)"
    ''' <summary>
    ''' The three-argument call form betai(a,b,x) matches the Spanish one exactly; only the words
    ''' after the colon differ between the two.
    ''' </summary>
    Public Const LANG_GAMMA_BETAI_EN As String = "betai(a,b,x): Incomplete Beta function B(a,b,x)"
    Public Const LANG_GAMMA_BETAREG_EN As String = "betareg(a,b,x): Regularized Beta function Ix(a,b)"
    ''' <summary>
    ''' The English texts carry the same angle-bracket tokens as the Spanish ones, so any code that
    ''' replaces them works the same way in both languages.
    ''' </summary>
    Public Const LANG_GAMMA_DIGAMMA_EN As String = "digamma(<alpha>): Digamma function <psi_upper>(<alpha>)"
    ''' <summary>
    ''' Both languages put the tokens in the same positions. This text and LANG_GAMMA_GAMMA_SP both
    ''' start with "gamma(&lt;alpha&gt;)" and end with "&lt;gamma_upper&gt;(&lt;alpha&gt;)", so a
    ''' token replacement changes the same parts of both.
    ''' </summary>
    Public Const LANG_GAMMA_GAMMA_EN As String = "gamma(<alpha>): Gamma function <gamma_upper>(<alpha>)"
    Public Const LANG_GAMMA_GAMMALN_EN As String = "gammaln(<alpha>): Logarithm of Gamma function ln<gamma_upper>(<alpha>)"
    Public Const LANG_GAMMA_GAMMALOW_EN As String = "gammalow(<alpha>,x): Lower Incomplete Gamma function <gamma_lower>(<alpha>, x)"
    Public Const LANG_GAMMA_GAMMAP_EN As String = "gammaP(<alpha>,x): Regularized Gamma function P(<alpha>, x)"
    Public Const LANG_GAMMA_GAMMAQ_EN As String = "gammaQ(<alpha>,x): Regularized Gamma function Q(<alpha>, x)"
    ''' <summary>
    ''' &lt;gamma_upper&gt; appears here as in the plain gamma text, so the upper incomplete
    ''' function and the complete one are shown with the same symbol once the tokens are replaced.
    ''' </summary>
    Public Const LANG_GAMMA_GAMMAUP_EN As String = "gammaup(<alpha>,x): Upper Incomplete Gamma function <gamma_upper>(<alpha>, x)"

    '--- TELP INTEGRAL EN ---

    Public Const LANG_INTEGRAL_CFRES_EN As String = "CFres(x): Fresnel Integral C(x)"
    Public Const LANG_INTEGRAL_CFRES1_EN As String = "CFres1(x): Fresnel Integral C1(x) = C(sqrt(2/PI)x)"
    Public Const LANG_INTEGRAL_CFRES2_EN As String = "CFres2(x): Fresnel Integral C2(x) = C(sqrt(2x/PI))"
    Public Const LANG_INTEGRAL_CHI_EN As String = "Chi(x): Hyperbolic Cosine Integral function"
    Public Const LANG_INTEGRAL_CI_EN As String = "Ci(x): Cosine Integral function"
    Public Const LANG_INTEGRAL_EI_EN As String = "Ei(x): Exponential integral"
    ''' <summary>
    ''' Reached with the key DESC_INTEGRAL_EN when isLanguage("EN") is true. With ES active, the
    ''' same key returns LANG_INTEGRAL_EN_SP instead, because the EN in the key names the function,
    ''' not a language.
    ''' </summary>
    Public Const LANG_INTEGRAL_EN_EN As String = "En(x, n): Generalized Exponential Integral En(x)"
    Public Const LANG_INTEGRAL_SFRES_EN As String = "SFres(x): Fresnel Integral S(x)"
    Public Const LANG_INTEGRAL_SFRES1_EN As String = "SFres1(x): Fresnel Integral S1(x) = S(sqrt(2/PI)x)"
    Public Const LANG_INTEGRAL_SFRES2_EN As String = "SFres2(x): Fresnel Integral S2(x) = S(sqrt(2x/PI))"
    Public Const LANG_INTEGRAL_SHI_EN As String = "Shi(x): Hyperbolic Sine Integral function"
    Public Const LANG_INTEGRAL_SI_EN As String = "Si(x): Sine Integral function"

    '--- TELP OTHERS EN ---

    Public Const LANG_OTHERS_ABS_EN As String = "abs(x): Absolute value of 'x'"
    ''' <summary>
    ''' The call form matches the Spanish besselj text, so the order of x and n the user copies does
    ''' not depend on the language.
    ''' </summary>
    Public Const LANG_OTHERS_BESSELJ_EN As String = "besselj(x,n): Bessel function of the first kind for order 'n' to 'x'"
    Public Const LANG_OTHERS_BESSELY_EN As String = "bessely(x,n): Bessel function of the second kind for order 'n' to 'x'"
    Public Const LANG_OTHERS_CEIL_EN As String = "ceil(x): Return the nearest whole number that is greater than or equal to 'x'"
    Public Const LANG_OTHERS_FLOOR_EN As String = "floor(x): Return the nearest whole number that is less than or equal to 'x'"
    Public Const LANG_OTHERS_FRAC_EN As String = "frac(x): Return the decimal part to a real number"
    Public Const LANG_OTHERS_INT_EN As String = "int(x): Return the whole part to a real number"
    Public Const LANG_OTHERS_MAX_EN As String = "max(x,y): Return the largest of the pair 'x', 'y'"
    Public Const LANG_OTHERS_MIN_EN As String = "min(x,y): Return the smallest of the pair 'x','y'"
    Public Const LANG_OTHERS_MOD_EN As String = "mod(x,y):  Return the remainder of x/y"
    Public Const LANG_OTHERS_RAND_EN As String = "rand(min,max):  Generates a random numeral between 'min' and 'max' based on the Monte Carlo simulation method"
    ''' <summary>
    ''' This is the English twin of the round description. Both start with the call form round(x,d)
    ''' and both state the d=0 case; neither gives the upper limit on d.
    ''' </summary>
    Public Const LANG_OTHERS_ROUND_EN As String = "round(x,d): Return the rounding of 'x' with 'd' valid digits. If 'd=0' rounds towards nearest integer"
    Public Const LANG_OTHERS_SGN_EN As String = "sgn(x): Signum function. If 'x'<0 returns -1. If 'x'>0 returns 1. If 'x'=0 returns 0"

    '--- TELP CONSTANTS EN ---

    Public Const LANG_CONST_APERY_EN As String = "Apéry = 1.2020569031595942853997381000000"
    ''' <summary>
    ''' These repeat the Spanish constant texts exactly. A change to one side needs the same change
    ''' here, or the two languages will show different digits.
    ''' </summary>
    Public Const LANG_CONST_BACKHOUSE_EN As String = "Backhouse = 1.4560749485826896713995953511165"
    ''' <summary>
    ''' Among the constant texts, only Apéry contains a character outside plain ASCII. Its two twins
    ''' depend on the file encoding; every other constant text reads the same under any encoding
    ''' that keeps ASCII.
    ''' </summary>
    Public Const LANG_CONST_BERSTEIN_EN As String = "Berstein = 0.2801694990238691330364364912307"
    Public Const LANG_CONST_CATALAN_EN As String = "Catalan = 0.9159655941772190150546035149321"
    Public Const LANG_CONST_CHAMPER_EN As String = "Champernowne = 0.1234567891011121314151617181920"
    Public Const LANG_CONST_CHAPTER_EN As String = "Chapter = 1.2599210498948731647672106072782"
    Public Const LANG_CONST_COPERDO_EN As String = "Copeland-Erdos = 0.2357111317192329313741434753596"
    Public Const LANG_CONST_EUMAS_EN As String = "Euler-Mascheroni = 0.5772156649015328606065120900824"
    ''' <summary>
    ''' Like its Spanish twin, this text carries two equals signs and ends with the digits after the
    ''' second one.
    ''' </summary>
    Public Const LANG_CONST_EXP1_EN As String = "Napier's EXP1 = exp(1) = 2.7182818284590452353602874713527"
    Public Const LANG_CONST_GOLDRAT_EN As String = "Golden Ratio = 1.6180339887498948482045868343656"
    Public Const LANG_CONST_GOMPERTZ_EN As String = "Gompertz = 0.5963473623231940743410784993693"
    Public Const LANG_CONST_LEHMER_EN As String = "Lehmer = 0.5926327182016361971040786049957"
    ''' <summary>
    ''' PI ends the English constants as it ends the Spanish ones, so both lists hold thirteen
    ''' entries in the same order.
    ''' </summary>
    Public Const LANG_CONST_PI_EN As String = "PI = 3.1415926535897932384626433832795"

#End Region

#End Region

#Region "Group categories"

    ''' <summary>
    ''' getLangNativeCategory takes codes that follow the order of these pairs: 0 Trigonometric, 1
    ''' Hyperbolic, 2 Exponential, 3 Gamma, 4 Integral, 5 Others, 6 Constants.
    ''' </summary>
    Public Const GROUP_TRIGONOMETRY_SP As String = "Trigonométrica"
    ''' <summary>
    ''' Group captions come in SP and EN pairs that differ only in the suffix. getLangNativeCategory
    ''' returns one member of a pair, so a new category needs a new pair here, a CATEGORY_ code and
    ''' a matching Case.
    ''' </summary>
    Public Const GROUP_TRIGONOMETRY_EN As String = "Trigonometric"

    Public Const GROUP_HYPERBOLIC_SP As String = "Hiperbólica"
    ''' <summary>
    ''' Returned for the hyperbolic code under EN. The Spanish twin carries an accent, like several
    ''' captions here, and so depends on the file encoding.
    ''' </summary>
    Public Const GROUP_HYPERBOLIC_EN As String = "Hyperbolic"

    Public Const GROUP_EXPONENTIAL_SP As String = "Exponencial"
    Public Const GROUP_EXPONENTIAL_EN As String = "Exponential"

    ''' <summary>
    ''' Gamma and Integral read the same in both languages. Both constants of each pair still exist,
    ''' so every category is looked up the same way.
    ''' </summary>
    Public Const GROUP_GAMMA_SP As String = "Gamma"
    ''' <summary>
    ''' For example, a code equal to CATEGORY_GAMMA returns "Gamma" whether isLanguage reports ES or
    ''' EN, because both constants hold the same word. Only an unrecognised language gives an empty
    ''' string for this code.
    ''' </summary>
    Public Const GROUP_GAMMA_EN As String = "Gamma"

    Public Const GROUP_INTEGRAL_SP As String = "Integral"
    ''' <summary>
    ''' As with Gamma, the two Integral constants are equal. A caller comparing a returned caption
    ''' with these constants cannot tell from the text alone which language was active.
    ''' </summary>
    Public Const GROUP_INTEGRAL_EN As String = "Integral"

    Public Const GROUP_OTHERS_SP As String = "Otras"
    Public Const GROUP_OTHERS_EN As String = "Others"

    Public Const GROUP_CONSTANTS_SP As String = "Constantes"
    ''' <summary>
    ''' Constants is the last pair. It goes with the last Case in getLangNativeCategory, and no pair
    ''' follows it.
    ''' </summary>
    Public Const GROUP_CONSTANTS_EN As String = "Constants"

    ''' <summary>
    ''' Returns the category caption for code in the current language. Only codes 0 to 6 are known.
    ''' Any other code, for example 7 or -1, falls to the final Return and gives an empty string.
    ''' </summary>
    Function getLangNativeCategory(ByVal code As Integer) As String
        ' Select Case evaluates code once and runs only the first Case whose value equals it. If
        ' two CATEGORY_ constants ever held the same number, the later Case could never be reached
        ' and its caption would never be returned.
        Select Case code

            ' The Case values are the CATEGORY_ names, not literal numbers, so this method keeps
            ' working if those numbers change, as long as they stay distinct from each other.
            Case CATEGORY_TRIGONOMETRY
                ' ES is tested before EN in every case here and in getLangNativeDesc. When the
                ' language is neither, the If ends without returning, and control leaves the
                ' Select for the final Return.
                If isLanguage("ES") Then
                    Return GROUP_TRIGONOMETRY_SP
                ElseIf isLanguage("EN") Then
                    ' When EN is active, isLanguage runs twice for one call: first with "ES",
                    ' which fails, then with "EN". Any other language also costs two calls before
                    ' control leaves the Select.
                    Return GROUP_TRIGONOMETRY_EN
                End If

            Case CATEGORY_HYPERBOLIC
                If isLanguage("ES") Then
                    Return GROUP_HYPERBOLIC_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_HYPERBOLIC_EN
                End If

            Case CATEGORY_EXPONENTIAL
                If isLanguage("ES") Then
                    Return GROUP_EXPONENTIAL_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_EXPONENTIAL_EN
                End If

            Case CATEGORY_GAMMA
                If isLanguage("ES") Then
                    Return GROUP_GAMMA_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_GAMMA_EN
                End If

            Case CATEGORY_INTEGRAL
                If isLanguage("ES") Then
                    Return GROUP_INTEGRAL_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_INTEGRAL_EN
                End If

            Case CATEGORY_OTHERS
                If isLanguage("ES") Then
                    Return GROUP_OTHERS_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_OTHERS_EN
                End If

            ' Constants is the last Case tested. A code that gets past it has matched nothing, and
            ' no further comparison is made.
            Case CATEGORY_CONSTANTS
                If isLanguage("ES") Then
                    Return GROUP_CONSTANTS_SP
                ElseIf isLanguage("EN") Then
                    Return GROUP_CONSTANTS_EN
                End If
        End Select

        ' Reached for an unknown code, or for a language other than ES or EN. Callers get an empty
        ' string, never Nothing.
        Return ""
    End Function

    ''' <summary>
    ''' Maps a description key such as "DESC_TRIGO_ACOS" to its text in the current language. Each
    ''' key has a Spanish constant ending in _SP and an English one ending in _EN. Adding a function
    ''' therefore means adding both constants and a Case here. An unknown key, or a language other
    ''' than ES or EN, returns an empty string.
    ''' </summary>
    Function getLangNativeDesc(ByVal str_native As String) As String
        ' Select Case compares the whole key against each literal in turn, from the top. Under
        ' Option Compare Binary, the VB default, the match is case-sensitive, so "desc_trigo_acos"
        ' finds no Case and gets the empty string.
        Select Case str_native
            ' The keys are string literals with no link to the constant names. Renaming a constant
            ' does not change the key callers pass, and a misspelt key simply yields an empty
            ' string.
            Case "DESC_TRIGO_ACOS"
                ' For example, with isLanguage("ES") true, the key DESC_TRIGO_ACOS returns
                ' "acos(x): Inversa del coseno". The language is checked only after a key has
                ' matched, so an unknown key never calls isLanguage at all.
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ACOS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ACOS_EN
                End If
            Case "DESC_TRIGO_ACOSEC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ACOSEC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ACOSEC_EN
                End If
            Case "DESC_TRIGO_ACOTAN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ACOTAN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ACOTAN_EN
                End If
            Case "DESC_TRIGO_ASEC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ASEC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ASEC_EN
                End If
            Case "DESC_TRIGO_ASIN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ASIN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ASIN_EN
                End If
            Case "DESC_TRIGO_ATAN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ATAN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ATAN_EN
                End If
            ' ATAN2 has its own key. Select Case needs an exact match, so DESC_TRIGO_ATAN never
            ' reaches this Case, and DESC_TRIGO_ATAN2 never reaches the one above it.
            Case "DESC_TRIGO_ATAN2"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_ATAN2_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_ATAN2_EN
                End If
            Case "DESC_TRIGO_COS"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_COS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_COS_EN
                End If
            Case "DESC_TRIGO_COSEC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_COSEC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_COSEC_EN
                End If
            Case "DESC_TRIGO_COTAN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_COTAN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_COTAN_EN
                End If
            Case "DESC_TRIGO_COVERS"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_COVERS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_COVERS_EN
                End If
            Case "DESC_TRIGO_DTOR"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_DTOR_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_DTOR_EN
                End If
            Case "DESC_TRIGO_EXSEC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_EXSEC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_EXSEC_EN
                End If
            ' GD and INVGD have different keys even though one name contains the other. Each key
            ' reaches only its own Case and returns only its own text.
            Case "DESC_TRIGO_GD"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_GD_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_GD_EN
                End If
            Case "DESC_TRIGO_HAVERS"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_HAVERS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_HAVERS_EN
                End If
            Case "DESC_TRIGO_INVGD"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_INVGD_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_INVGD_EN
                End If
            Case "DESC_TRIGO_RTOD"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_RTOD_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_RTOD_EN
                End If
            Case "DESC_TRIGO_SEC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_SEC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_SEC_EN
                End If
            Case "DESC_TRIGO_SIN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_SIN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_SIN_EN
                End If
            Case "DESC_TRIGO_SINC"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_SINC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_SINC_EN
                End If
            Case "DESC_TRIGO_TAN"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_TAN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_TAN_EN
                End If
            ' VERS is the last trigonometric Case. Its two returns close the group, and the
            ' hyperbolic keys follow.
            Case "DESC_TRIGO_VERS"
                If isLanguage("ES") Then
                    Return LANG_TRIGO_VERS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_TRIGO_VERS_EN
                End If

            '-- Hyperbolic --

            Case "DESC_HIPER_ACOSECH"
                ' Hyperbolic keys use the prefix DESC_HIPER_, spelled as in the constant names. A
                ' key spelled any other way matches nothing here and returns an empty string.
                If isLanguage("ES") Then
                    Return LANG_HIPER_ACOSECH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ACOSECH_EN
                End If
            Case "DESC_HIPER_ACOSH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_ACOSH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ACOSH_EN
                End If
            Case "DESC_HIPER_ACOTANH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_ACOTANH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ACOTANH_EN
                End If
            Case "DESC_HIPER_ASECH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_ASECH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ASECH_EN
                End If
            Case "DESC_HIPER_ASINH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_ASINH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ASINH_EN
                End If
            Case "DESC_HIPER_ATANH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_ATANH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_ATANH_EN
                End If
            Case "DESC_HIPER_COSECH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_COSECH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_COSECH_EN
                End If
            Case "DESC_HIPER_COSH"
                ' This is the Case traced in the example at LANG_HIPER_COSH_SP: ES gives the
                ' Spanish text, EN gives "cosh(x): Hyperbolic cosine".
                If isLanguage("ES") Then
                    Return LANG_HIPER_COSH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_COSH_EN
                End If
            Case "DESC_HIPER_COTANH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_COTANH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_COTANH_EN
                End If
            Case "DESC_HIPER_SECH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_SECH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_SECH_EN
                End If
            Case "DESC_HIPER_SINH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_SINH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_SINH_EN
                End If
            Case "DESC_HIPER_TANH"
                If isLanguage("ES") Then
                    Return LANG_HIPER_TANH_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_HIPER_TANH_EN
                End If

            '-- Exponential --

            Case "DESC_EXPO_ANTILN"
                ' The key is DESC_EXPO_ANTILN even though the call form inside the text reads
                ' exp(x). Callers pass the key built from the constant name, not one built from
                ' the function the user types.
                If isLanguage("ES") Then
                    Return LANG_EXPO_ANTILN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_ANTILN_EN
                End If
            Case "DESC_EXPO_ANTILOG"
                If isLanguage("ES") Then
                    Return LANG_EXPO_ANTILOG_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_ANTILOG_EN
                End If
            Case "DESC_EXPO_LN"
                ' Returns the ln text. Its fixed decimal base comes back as part of the string,
                ' unchanged.
                If isLanguage("ES") Then
                    Return LANG_EXPO_LN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_LN_EN
                End If
            Case "DESC_EXPO_LOG"
                If isLanguage("ES") Then
                    Return LANG_EXPO_LOG_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_LOG_EN
                End If
            Case "DESC_EXPO_LOG10"
                If isLanguage("ES") Then
                    Return LANG_EXPO_LOG10_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_LOG10_EN
                End If
            Case "DESC_EXPO_NTHROOT"
                If isLanguage("ES") Then
                    Return LANG_EXPO_NTHROOT_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_NTHROOT_EN
                End If
            Case "DESC_EXPO_SQRT"
                If isLanguage("ES") Then
                    Return LANG_EXPO_SQRT_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_EXPO_SQRT_EN
                End If

            '-- Gamma --

            Case "DESC_GAMMA_BETA"
                ' The gamma texts come back from these Cases with their angle-bracket tokens
                ' intact. Whatever displays them receives exactly the stored literal, tokens
                ' included.
                If isLanguage("ES") Then
                    Return LANG_GAMMA_BETA_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_BETA_EN
                End If
            Case "DESC_GAMMA_BETAI"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_BETAI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_BETAI_EN
                End If
            Case "DESC_GAMMA_BETAREG"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_BETAREG_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_BETAREG_EN
                End If
            Case "DESC_GAMMA_DIGAMMA"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_DIGAMMA_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_DIGAMMA_EN
                End If
            Case "DESC_GAMMA_GAMMA"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMA_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMA_EN
                End If
            Case "DESC_GAMMA_GAMMALN"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMALN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMALN_EN
                End If
            Case "DESC_GAMMA_GAMMALOW"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMALOW_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMALOW_EN
                End If
            Case "DESC_GAMMA_GAMMAP"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMAP_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMAP_EN
                End If
            Case "DESC_GAMMA_GAMMAQ"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMAQ_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMAQ_EN
                End If
            Case "DESC_GAMMA_GAMMAUP"
                If isLanguage("ES") Then
                    Return LANG_GAMMA_GAMMAUP_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_GAMMA_GAMMAUP_EN
                End If

            '-- Integral --

            Case "DESC_INTEGRAL_CFRES"
                ' Integral keys are written in capitals, as in DESC_INTEGRAL_CFRES for the
                ' CFres(x) text. The case used in a key therefore has nothing to do with the mixed
                ' case of the function name in the call form.
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_CFRES_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_CFRES_EN
                End If
            Case "DESC_INTEGRAL_CFRES1"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_CFRES1_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_CFRES1_EN
                End If
            Case "DESC_INTEGRAL_CFRES2"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_CFRES2_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_CFRES2_EN
                End If
            Case "DESC_INTEGRAL_CHI"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_CHI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_CHI_EN
                End If
            Case "DESC_INTEGRAL_CI"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_CI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_CI_EN
                End If
            Case "DESC_INTEGRAL_EI"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_EI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_EI_EN
                End If
            Case "DESC_INTEGRAL_EN"
                ' DESC_INTEGRAL_EN names a function, not a language. With isLanguage("ES") true it
                ' still returns the Spanish text LANG_INTEGRAL_EN_SP.
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_EN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_EN_EN
                End If
            Case "DESC_INTEGRAL_SFRES"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_SFRES_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_SFRES_EN
                End If
            Case "DESC_INTEGRAL_SFRES1"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_SFRES1_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_SFRES1_EN
                End If
            Case "DESC_INTEGRAL_SFRES2"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_SFRES2_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_SFRES2_EN
                End If
            Case "DESC_INTEGRAL_SHI"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_SHI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_SHI_EN
                End If
            Case "DESC_INTEGRAL_SI"
                If isLanguage("ES") Then
                    Return LANG_INTEGRAL_SI_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_INTEGRAL_SI_EN
                End If

            '-- Others --

            Case "DESC_OTHERS_ABS"
                ' The Others keys follow the same rule as the rest: DESC_OTHERS_ plus the
                ' constant's name part. For example, DESC_OTHERS_ABS returns the absolute-value
                ' text.
                If isLanguage("ES") Then
                    Return LANG_OTHERS_ABS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_ABS_EN
                End If
            Case "DESC_OTHERS_BESSELJ"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_BESSELJ_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_BESSELJ_EN
                End If
            Case "DESC_OTHERS_BESSELY"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_BESSELY_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_BESSELY_EN
                End If
            Case "DESC_OTHERS_CEIL"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_CEIL_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_CEIL_EN
                End If
            Case "DESC_OTHERS_FLOOR"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_FLOOR_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_FLOOR_EN
                End If
            Case "DESC_OTHERS_FRAC"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_FRAC_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_FRAC_EN
                End If
            Case "DESC_OTHERS_INT"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_INT_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_INT_EN
                End If
            Case "DESC_OTHERS_MAX"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_MAX_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_MAX_EN
                End If
            Case "DESC_OTHERS_MIN"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_MIN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_MIN_EN
                End If
            Case "DESC_OTHERS_MOD"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_MOD_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_MOD_EN
                End If
            Case "DESC_OTHERS_RAND"
                ' The rand text comes back with its min and max names. The error text for those
                ' parameters lives with the evaluator messages, not in this Select.
                If isLanguage("ES") Then
                    Return LANG_OTHERS_RAND_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_RAND_EN
                End If
            Case "DESC_OTHERS_ROUND"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_ROUND_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_ROUND_EN
                End If
            Case "DESC_OTHERS_SGN"
                If isLanguage("ES") Then
                    Return LANG_OTHERS_SGN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_OTHERS_SGN_EN
                End If

            '-- Constants --

            Case "DESC_CONST_APERY"
                ' Every key in this Select is distinct, so the order of the Cases decides only how
                ' many comparisons run before a match, not which text comes back. Constant keys,
                ' near the end, are compared against every earlier key first.
                If isLanguage("ES") Then
                    Return LANG_CONST_APERY_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_APERY_EN
                End If
            Case "DESC_CONST_BACKHOUSE"
                If isLanguage("ES") Then
                    Return LANG_CONST_BACKHOUSE_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_BACKHOUSE_EN
                End If
            Case "DESC_CONST_BERSTEIN"
                If isLanguage("ES") Then
                    Return LANG_CONST_BERSTEIN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_BERSTEIN_EN
                End If
            Case "DESC_CONST_CATALAN"
                If isLanguage("ES") Then
                    Return LANG_CONST_CATALAN_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_CATALAN_EN
                End If
            ' The key spells out CHAMPERNOWNE, while the constants are shortened to CHAMPER.
            ' Callers must pass the long form.
            Case "DESC_CONST_CHAMPERNOWNE"
                If isLanguage("ES") Then
                    Return LANG_CONST_CHAMPER_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_CHAMPER_EN
                End If
            Case "DESC_CONST_CHAPTER"
                If isLanguage("ES") Then
                    Return LANG_CONST_CHAPTER_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_CHAPTER_EN
                End If
            Case "DESC_CONST_COPERDO"
                If isLanguage("ES") Then
                    Return LANG_CONST_COPERDO_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_COPERDO_EN
                End If
            Case "DESC_CONST_EUMAS"
                If isLanguage("ES") Then
                    Return LANG_CONST_EUMAS_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_EUMAS_EN
                End If
            Case "DESC_CONST_EXP1"
                If isLanguage("ES") Then
                    Return LANG_CONST_EXP1_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_EXP1_EN
                End If
            ' The key is GOLDENRATIO, while the constants are named GOLDRAT. Callers must pass the
            ' key as written here.
            Case "DESC_CONST_GOLDENRATIO"
                If isLanguage("ES") Then
                    Return LANG_CONST_GOLDRAT_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_GOLDRAT_EN
                End If
            Case "DESC_CONST_GOMPERTZ"
                If isLanguage("ES") Then
                    Return LANG_CONST_GOMPERTZ_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_GOMPERTZ_EN
                End If
            Case "DESC_CONST_LEHMER"
                If isLanguage("ES") Then
                    Return LANG_CONST_LEHMER_SP
                ElseIf isLanguage("EN") Then
                    Return LANG_CONST_LEHMER_EN
                End If
            Case "DESC_CONST_PI"
                If isLanguage("ES") Then
                    Return LANG_CONST_PI_SP
                ElseIf isLanguage("EN") Then
                    ' PI is the last Case. A key that gets past it has matched nothing, and
                    ' control drops to the final Return.
                    Return LANG_CONST_PI_EN
                End If
        End Select

        ' This is the same fallback as in getLangNativeCategory: an empty string for any key or
        ' language not listed above.
        Return ""
    End Function

#End Region

#Region "Graphical User Interface (GUI)"

#Region "Spanish Language"

#Region "Main Form"

    ''' <summary>
    ''' These main-form captions are Private, so only code in this module, in practice fillGUI, can
    ''' read them. The few marked Public in this region are also reachable from other code.
    ''' </summary>
    Private Const GUI_TEXT_CATEGORY_SP As String = "Categoría"
    ''' <summary>
    ''' Private constants in a Module are visible only inside that Module. Public ones are promoted,
    ''' so any code in the project can use the bare name without the module prefix.
    ''' </summary>
    Private Const GUI_TEXT_SYSFUNCS_SP As String = "Funciones nativas"
    Private Const GUI_TEXT_USERFUNCS_SP As String = "Funciones de usuario"
    Private Const GUI_TEXT_GROUPWORK_SP As String = "Operaciones"
    Private Const GUI_TEXT_SELUSERFUNC_SP As String = "Funciones"
    Private Const GUI_TEXT_SELEXPRESSION_SP As String = "Expresiones"
    Private Const GUI_TEXT_GROUPEDITOR_SP As String = "Editor"
    Private Const GUI_TEXT_GROUPDISK_SP As String = "Disco"

    ''' <summary>
    ''' These are the editor and disk button captions. fillGUI takes one constant per button, from
    ''' ButtonAddWorkFunc through ButtonSaveAs, in the order they are declared here.
    ''' </summary>
    Private Const GUI_TEXT_ADDWORKFUNC_SP As String = "Nueva"
    Private Const GUI_TEXT_EDITWORKFUNC_SP As String = "Editar"
    Private Const GUI_TEXT_CHECKEDITFUNC_SP As String = "Validar"
    Private Const GUI_TEXT_DELETEFUNC_SP As String = "Eliminar"
    Private Const GUI_TEXT_LOADFUNC_SP As String = "Cargar"
    Private Const GUI_TEXT_SAVE_FUNC_SP As String = "Grabar"
    Private Const GUI_TEXT_SAVEAS_FUNC_SP As String = "Grabar como"
    ''' <summary>
    ''' This is the caption for CheckBoxTrackChanges. fillGUI sets only its Text; the checked state
    ''' is not touched by a language switch.
    ''' </summary>
    Private Const GUI_TEXT_TRACKCHANGES_SP As String = "Seguir Cambios"

    Private Const GUI_TEXT_GROUPOPTIONS_SP As String = "Opciones"
    Private Const GUI_TEXT_GROUPANGLES_SP As String = "Ángulos"

    Private Const GUI_TEXT_GROUPINTEGRATION_SP As String = "Integración definida"
    Private Const GUI_TEXT_TRAPEZOID_SP As String = "Trapezoide"
    ''' <summary>
    ''' The integration button reads Ok and the derivative button below reads OK. The English twins
    ''' use the same capitalisation, so each button looks the same in either language.
    ''' </summary>
    Private Const GUI_TEXT_APPLYINTEGRATION_SP As String = "Ok"

    Private Const GUI_TEXT_GROUP_DERIVATIVE_SP As String = "Derivación numérica"
    Private Const GUI_TEXT_CENTRALDIFF_SP As String = "Diferencia Central"
    Private Const GUI_TEXT_APPLYDERIVATIVE_SP As String = "OK"

    Private Const GUI_TEXT_EXPRESSIONS_SP As String = "Expresiones"
    Private Const GUI_TEXT_GROUPCALCULATE_SP As String = "Evaluación"
    ''' <summary>
    ''' This one is Public, unlike most captions around it, so code outside this module can read it.
    ''' </summary>
    Public Const GUI_TEXT_EVALUATE_SP As String = "Calcular"
    ''' <summary>
    ''' Stop is the same word in both languages, but it still has an SP and an EN name, so callers
    ''' choose it by suffix like any other caption.
    ''' </summary>
    Public Const GUI_TEXT_STOP_SP As String = "Stop"
    Public Const GUI_TEXT_ABOUT_SP As String = "Acerca de"
    ''' <summary>
    ''' Private, like most captions here, and read only by fillGUI, which assigns it to ButtonHelp.
    ''' </summary>
    Private Const GUI_TEXT_HELP_SP As String = "Ayuda"
    Private Const GUI_TEXT_EXIT_SP As String = "Salir"
    Public Const GUI_TEXT_LANGUAGE_SP As String = "Idioma"

#End Region

    ''' <summary>
    ''' fillGUI does not set these; they are Public so that code outside this module can read them.
    ''' </summary>
    Public Const GUI_TEXT_CLOSE_SP As String = "Cerrar"
    Public Const GUI_TEXT_FINANCEDBY_SP As String = "Software financiado por"
    Public Const GUI_TEXT_CONTACTSUP_SP As String = "Contacto y Soporte"
    Public Const GUI_TEXT_CONTACTAUTHOR_SP As String = "Contactar con el autor de ZenvodorFunc"

#End Region

#Region "English Language"

#Region "Main Form"

    ''' <summary>
    ''' Each English caption has a Spanish twin of the same name. fillGUI uses the pair to caption
    ''' the same control, so adding one without the other breaks the language switch for that
    ''' control.
    ''' </summary>
    Private Const GUI_TEXT_CATEGORY_EN As String = "Category"
    Private Const GUI_TEXT_SYSFUNCS_EN As String = "Native funciones"
    Private Const GUI_TEXT_USERFUNCS_EN As String = "User functions"
    ''' <summary>
    ''' This caption goes to GroupBoxWork in the English branch of fillGUI. The Spanish twin
    ''' GUI_TEXT_GROUPWORK_SP sets the same control.
    ''' </summary>
    Private Const GUI_TEXT_GROUPWORK_EN As String = "Operations"
    Private Const GUI_TEXT_SELUSERFUNC_EN As String = "Functions"
    Private Const GUI_TEXT_SELEXPRESSION_EN As String = "Expressions"
    Private Const GUI_TEXT_GROUPEDITOR_EN As String = "Editor"
    Private Const GUI_TEXT_GROUPDISK_EN As String = "Disk"

    ''' <summary>
    ''' The English button captions mirror the Spanish ones one for one. fillGUI sets the same six
    ''' buttons and the track-changes box from them.
    ''' </summary>
    Private Const GUI_TEXT_ADDWORKFUNC_EN As String = "New"
    Private Const GUI_TEXT_EDITWORKFUNC_EN As String = "Edit"
    Private Const GUI_TEXT_CHECKEDITFUNC_EN As String = "Validate"
    Private Const GUI_TEXT_DELETEFUNC_EN As String = "Delete"
    Private Const GUI_TEXT_LOADFUNC_EN As String = "Load"
    Private Const GUI_TEXT_SAVE_FUNC_EN As String = "Save"
    Private Const GUI_TEXT_SAVEAS_FUNC_EN As String = "Save as"
    Private Const GUI_TEXT_TRACKCHANGES_EN As String = "Track changes"

    Private Const GUI_TEXT_GROUPOPTIONS_EN As String = "Options"
    Private Const GUI_TEXT_GROUPANGLES_EN As String = "Angles"

    ''' <summary>
    ''' This is assigned to GroupIntegration by the English branch. The caption is shorter than the
    ''' Spanish one, and fillGUI changes only the Text, not the size or layout of the group box.
    ''' </summary>
    Private Const GUI_TEXT_GROUPINTEGRATION_EN As String = "Integration"
    Private Const GUI_TEXT_TRAPEZOID_EN As String = "Trapezoid"
    Private Const GUI_TEXT_APPLYINTEGRATION_EN As String = "Ok"

    Private Const GUI_TEXT_GROUP_DERIVATIVE_EN As String = "Differentiation"
    Private Const GUI_TEXT_CENTRALDIFF_EN As String = "Central Difference"
    Private Const GUI_TEXT_APPLYDERIVATIVE_EN As String = "OK"

    Private Const GUI_TEXT_EXPRESSIONS_EN As String = "Expressions"
    Private Const GUI_TEXT_GROUPCALCULATE_EN As String = "Evaluation"
    ''' <summary>
    ''' Public like its Spanish twin, so code outside this module can set the evaluate button's
    ''' caption too. fillGUI overwrites that caption with this text on every English refresh.
    ''' </summary>
    Public Const GUI_TEXT_EVALUATE_EN As String = "Calculate"
    Public Const GUI_TEXT_STOP_EN As String = "Stop"
    Public Const GUI_TEXT_ABOUT_EN As String = "About"
    Private Const GUI_TEXT_HELP_EN As String = "Help"
    Private Const GUI_TEXT_EXIT_EN As String = "Exit"
    ''' <summary>
    ''' ButtonLanguage shows this word in English mode, so the button that changes language is
    ''' always labelled in the language currently shown.
    ''' </summary>
    Public Const GUI_TEXT_LANGUAGE_EN As String = "Language"

#End Region

    ''' <summary>
    ''' One of the four Public texts at the end of each GUI language region. Each has a Spanish twin
    ''' of the same name ending in _SP.
    ''' </summary>
    Public Const GUI_TEXT_CLOSE_EN As String = "Close"
    Public Const GUI_TEXT_FINANCEDBY_EN As String = "Software financed by"
    Public Const GUI_TEXT_CONTACTSUP_EN As String = "Contact and Support"
    Public Const GUI_TEXT_CONTACTAUTHOR_EN As String = "Contact ZenvodorFunc Author"

#End Region

#End Region

#Region "Common file dialog"

    ''' <summary>
    ''' The filter follows the Windows Forms FileDialog.Filter format, where description and pattern
    ''' alternate and are separated by '|'. Two entries give four parts and three bars. A filter
    ''' with an even number of bars is rejected with an ArgumentException when assigned.
    ''' </summary>
    Public Const FILTER_FILE_SP As String = "Ficheros de texto (*.txt)|*.txt|Todos los ficheros|*.*"
    ''' <summary>
    ''' Keep the entries in the same order as the Spanish filter. FilterIndex is 1-based, so index 1
    ''' is the text files entry and index 2 is all files in both languages.
    ''' </summary>
    Public Const FILTER_FILE_EN As String = "Text files (*.txt)|*.txt|All files|*.*"

    ''' <summary>
    ''' Neither getLangNativeDesc nor fillGUI reads this pair, so choosing between the Spanish and
    ''' English title is up to whichever code shows the load dialog.
    ''' </summary>
    Public Const TITLE_FILE_TO_LOAD_SP As String = "Seleccionar fichero a cargar"
    Public Const TITLE_FILE_TO_LOAD_EN As String = "Select file to load"

#End Region

#Region "Miscellanea"

    ''' <summary>
    ''' Neither untitled name contains a space or a file extension. Any code that builds a file name
    ''' from them has to add its own extension.
    ''' </summary>
    Public Const UNTITLED_NAME_SP As String = "Sin_Titulo"
    Public Const UNTITLED_NAME_EN As String = "Untitled"

#End Region

#Region "Evaluator dialogue boxes"

    ''' <summary>
    ''' The Spanish messages come first and the English ones follow below, under the same names
    ''' ending in _EN. Each message needs both versions.
    ''' </summary>
    Public Const EVAL_ERROR_INVALID_CHARS_SP As String = "Caracteres no válidos en la expresión"
    ''' <summary>
    ''' File problems have two messages: one for a file that cannot be opened or is empty, one for a
    ''' file that opens but whose contents fail. The English pair below keeps the same split.
    ''' </summary>
    Public Const EVAL_ERROR_CANNOT_OPEN_FILE_SP As String = "No puedo abrir fichero. Archivo inválido o vacío"
    Public Const EVAL_ERROR_CANNOT_LOAD_FILE_SP As String = "No puedo abrir fichero. Error de sintáxis o contenido inválido"
    ''' <summary>
    ''' Both warnings end in a question, which suits a Yes/No prompt. One covers the expression list
    ''' and the other the user-function list, so each list gets its own prompt.
    ''' </summary>
    Public Const EVAL_WARNING_EXPLIST_MODIFIED_SP As String = "La lista de expresiones de trabajo ha sido modificada. ¿Guardar cambios?"
    Public Const EVAL_WARNING_USERLIST_MODIFIED_SP As String = "La lista de funciones de usuario ha sido modificada. ¿Guardar cambios?"
    Public Const EVAL_WARNING_EMPTY_LISTBOX_SP As String = "Lista de expresiones o funciones vacía"
    Public Const EVAL_WARNING_MUST_SELECT_ITEM_SP As String = "Por favor, seleccionar un elemento de la lista"

    ''' <summary>
    ''' A user function must contain '=', while EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL below rejects '='
    ''' in an expression. The two messages state opposite rules for the two kinds of entry.
    ''' </summary>
    Public Const EVAL_ERROR_MISSING_EQUAL_SP As String = "Error de sintáxis en función de usuario. Falta el símbolo '='"
    Public Const EVAL_ERROR_EMPTY_FUNCTION_SP As String = "La función no puede estar vacía"
    Public Const EVAL_ERROR_MAX_LIMIT_NUM_FUNCTIONS_SP As String = "No se pueden añadir más funciones. Límita máximo alcanzado"
    Public Const EVAL_ERROR_FUNCTION_TOO_LONG_SP As String = "Función demasiado larga"
    Public Const EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE_SP As String = "Prototipo de función inválido"
    Public Const EVAL_ERROR_FUNCTION_NOTFOUND_OR_BAD_PROTOTYPE_SP As String = "Nombre de función no encontrado o prototipo no coincidente"

    ''' <summary>
    ''' Duplicates get their own message, apart from the length and count limits that follow. The
    ''' English twin is EVAL_ERROR_EXPRESSION_EXISTS_EN.
    ''' </summary>
    Public Const EVAL_ERROR_EXPRESSION_EXISTS_SP As String = "La expresión ya existe"
    Public Const EVAL_ERROR_MAX_LIMIT_NUM_EXPRESSIONS_SP As String = "No se pueden añadir más expresiones. Límita máximo alcanzado"
    Public Const EVAL_ERROR_EXPRESSION_TOO_LONG_SP As String = "Expression demasiado larga"
    Public Const EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL_SP As String = "Error de sintáxis en expression. Símbolo '=' no procede"
    Public Const EVAL_ERROR_EMPTY_EXPRESSION_SP As String = "La expresión no puede estar vacía"

    ''' <summary>
    ''' The H message names no parameter letter, while the N message below names 'N'. Their English
    ''' twins follow the same pattern.
    ''' </summary>
    Public Const EVAL_ERROR_H_NEGATIVE_SP As String = "Parámetro debe ser mayor que 0"
    Public Const EVAL_ERROR_N_NEGATIVE_SP As String = "Parámetro 'N' debe ser mayor que 0"
    Public Const EVAL_ERROR_N_FLOAT_SP As String = "El número de iterarciones o extrapolaciones debe ser positivo"
    Public Const EVAL_ERROR_E_NEGATIVE_SP As String = "Parámetro 'E' debe ser positivo"
    ''' <summary>
    ''' The M and N texts state their bound as greater than or equal to 1, while
    ''' EVAL_ERROR_N_NEGATIVE says greater than 0. For whole numbers, both bounds admit the same
    ''' values: 1, 2, 3 and up.
    ''' </summary>
    Public Const EVAL_ERROR_ITERATIONS_NEGATIVE_SP As String = "El número de pasos 'M' debe ser mayor o igual a 1"
    Public Const EVAL_ERROR_EXTRAPOLATIONS_NEGATIVE_SP As String = "El número de extrapolaciones 'N' debe ser mayor o igual a 1"
    ''' <summary>
    ''' This text relates two parameters instead of bounding one. Taken literally, 5 iterations with
    ''' 3 extrapolations satisfy it, and 3 with 3 do not, since the iterations must be strictly
    ''' greater.
    ''' </summary>
    Public Const EVAL_ERROR_INVALID_NUMEXTRAPOLS_SP As String = "El número de iteraciones debe ser mayor que el número de extrapolaciones"

    ''' <summary>
    ''' The English dialogue messages start here and follow the Spanish block in the same order.
    ''' Each name differs from its twin only in the _EN suffix.
    ''' </summary>
    Public Const EVAL_ERROR_INVALID_CHARS_EN As String = "Invalid characters found in the expression"
    Public Const EVAL_ERROR_CANNOT_OPEN_FILE_EN As String = "Cannot open file. Invalid or empty file"
    Public Const EVAL_ERROR_CANNOT_LOAD_FILE_EN As String = "Cannot open file. Syntax error or invalid contents"
    Public Const EVAL_WARNING_EXPLIST_MODIFIED_EN As String = "The expressions list has been modified. Save changes?"
    Public Const EVAL_WARNING_USERLIST_MODIFIED_EN As String = "The list of user functions has been modified. Save changes?"
    Public Const EVAL_WARNING_EMPTY_LISTBOX_EN As String = "The expressions or functions list is empty"
    Public Const EVAL_WARNING_MUST_SELECT_ITEM_EN As String = "Please select an item from the list"

    Public Const EVAL_ERROR_MISSING_EQUAL_EN As String = "Syntax error in user function. Symbol '=' missing"
    Public Const EVAL_ERROR_EMPTY_FUNCTION_EN As String = "The function cannot be empty"
    Public Const EVAL_ERROR_MAX_LIMIT_NUM_FUNCTIONS_EN As String = "The functions limit is reached  Cannot add more entries"
    Public Const EVAL_ERROR_FUNCTION_TOO_LONG_EN As String = "Function too long"
    Public Const EVAL_ERROR_FUNCTION_INVALID_PROTOTYPE_EN As String = "Invalid function prototype"
    Public Const EVAL_ERROR_FUNCTION_NOTFOUND_OR_BAD_PROTOTYPE_EN As String = "Function name not found or unmatching prototype"

    Public Const EVAL_ERROR_EXPRESSION_EXISTS_EN As String = "The expression already exists"
    Public Const EVAL_ERROR_MAX_LIMIT_NUM_EXPRESSIONS_EN As String = "The expressions limit is reached  Cannot add more entries"
    Public Const EVAL_ERROR_EXPRESSION_TOO_LONG_EN As String = "Expression too long"
    ''' <summary>
    ''' This is the English side of the '=' rule for expressions. It pairs with
    ''' EVAL_ERROR_MISSING_EQUAL_EN, which states the opposite rule for user functions.
    ''' </summary>
    Public Const EVAL_ERROR_EXPRESSIONS_FOUND_EQUAL_EN As String = "Syntax error in expression. Invalid use of symbol '='"
    Public Const EVAL_ERROR_EMPTY_EXPRESSION_EN As String = "The expression cannot be empty"

    Public Const EVAL_ERROR_H_NEGATIVE_EN As String = "Parameter must be greater than 0"
    Public Const EVAL_ERROR_N_NEGATIVE_EN As String = "Parameter 'N' must be greater than 0"
    Public Const EVAL_ERROR_N_FLOAT_EN As String = "The number of iterations or extrapolations must be positive"
    Public Const EVAL_ERROR_E_NEGATIVE_EN As String = "Parameter 'E' must be greater than 0"
    Public Const EVAL_ERROR_ITERATIONS_NEGATIVE_EN As String = "The number of steps 'M' must be greater than or equal to 1"
    Public Const EVAL_ERROR_EXTRAPOLATIONS_NEGATIVE_EN As String = "The number of extrapolations must be greater than or equal to 1"
    ''' <summary>
    ''' This is the last dialogue message. It closes the English block in the same position as its
    ''' Spanish twin closes the Spanish one.
    ''' </summary>
    Public Const EVAL_ERROR_INVALID_NUMEXTRAPOLS_EN As String = "The number of iterations must be greater than the number of extrapolations"

#End Region

#Region "Evaluator error messages"

#Region "Spanish Language"

    ''' <summary>
    ''' No message in this module contains a placeholder such as {0}. Each is a complete sentence,
    ''' and the only text meant to have something appended is ERR_EVAL_ERROR_CODE.
    ''' </summary>
    Public Const ERR_OUTOF_MEMORY_SP As String = "Sistema sin memoria"
    Public Const ERR_EVALUATOR_THREAD_RUNNING_SP As String = "El evaluador está funcionando"

    Public Const ERR_BUILTIN_ID_SP As String = "El identificador coincide con el de una función o constante nativa"
    ''' <summary>
    ''' The 128 in this message is written by hand. If the identifier length limit changes, this
    ''' text and ERR_ID_TOO_LONG_EN must change with it.
    ''' </summary>
    Public Const ERR_ID_TOO_LONG_SP As String = "El tamaño del identificador es demasiado grande. Máximo 128 caracteres"
    ''' <summary>
    ''' This differs from EVAL_ERROR_INVALID_CHARS_SP in the dialogue block by one word. The two
    ''' names hold separate literals, so rewording one leaves the other unchanged.
    ''' </summary>
    Public Const ERR_INVALID_CHARACTERS_SP As String = "Caracteres no válidos encontrados en la expresión"
    Public Const ERR_NUMERIC_ID_SP As String = "El identificador no puede ser una expresión evaluable"
    Public Const ERR_EMPTY_ID_SP As String = "El identificador no puede ser una cadena vacía"
    ''' <summary>
    ''' This covers a local variable of a user function clashing with a global or constant name. It
    ''' is separate from ERR_BUILTIN_ID, which covers clashes with native names.
    ''' </summary>
    Public Const ERR_USERFNC_LOCALVAR_EQUAL_SP As String = "Variable local en conflicto con variable global o constante"
    Public Const ERR_EMPTY_VALUE_SP As String = "La función debe contener una expresión"

    ''' <summary>
    ''' Unbalanced parentheses have this single message. The message for a pair of parentheses with
    ''' nothing inside is a separate constant, ERR_PARENTHESIS_EMPTY_INSIDE, further down.
    ''' </summary>
    Public Const ERR_PARENTHESIS_UNBALANCED_SP As String = "Paréntesis no equilibrados"

    ''' <summary>
    ''' ERR_EXPID_EXISTS and ERR_PACKID_EXISTS share the same wording in each language. Either error
    ''' reads the same to the user.
    ''' </summary>
    Public Const ERR_EXPID_EXISTS_SP As String = "El identificador ya existe"
    Public Const ERR_PACKID_EXISTS_SP As String = "El identificador ya existe"
    Public Const ERR_EXPID_INEXISTENT_SP As String = "Identificador no definido"
    Public Const ERR_EMPTY_EXPRESSION_SP As String = "La expresión no puede ser una cadena vacía"
    ''' <summary>
    ''' This and EVAL_ERROR_MISSING_EQUAL_SP both report a user function without '='. They are
    ''' separate constants, one in the evaluator messages and one in the dialogue messages.
    ''' </summary>
    Public Const ERR_EXPR_MISSING_ASSIGNEMENT_SP As String = "Símbolo '=' no encontrado en función de usuario"
    Public Const ERR_EXPR_SYNTAX_ERROR_SP As String = "Error de sintáxis"
    Public Const ERR_INVALID_NUMERIC_EXP_SP As String = "Expresión numérica no válida"
    Public Const ERR_TOOMANY_EXPRESSIONS_SP As String = "Las funciones de usuario están compuestas por sólo 1 expresión"
    ''' <summary>
    ''' This reports a loop among user functions. It has no numeric detail; anything more specific
    ''' has to be appended by the caller.
    ''' </summary>
    Public Const ERR_INFINITE_LOOP_SP As String = "Ciclo infinito encontrado en las funciones de usuario"
    Public Const ERR_EXP_UNDERFLOW_SP As String = "'Underflow' numérico"
    Public Const ERR_EXP_OVERFLOW_SP As String = "'Overflow' numérico"
    Public Const ERR_EXP_INDEFINITE_SP As String = "Función evaluada en un punto donde no está definida"
    ''' <summary>
    ''' Division by zero has its own message, apart from the general domain text ERR_EXP_INDEFINITE
    ''' just above.
    ''' </summary>
    Public Const ERR_DIVISION_BY_ZERO_SP As String = "División por cero"

    ''' <summary>
    ''' The range 0 to 15 is written by hand. If the accepted rounding precision changes, this text
    ''' and its English twin must change with it.
    ''' </summary>
    Public Const ERR_INVALID_ROUND_PRECISION_SP As String = "El rango de precisión de redondeo es de 0 a 15 digitos"
    ''' <summary>
    ''' This text covers mod() given non-integral parameters. The help text for mod does not say
    ''' that both must be whole numbers; only this message tells the user.
    ''' </summary>
    Public Const ERR_INTREMAINDER_NONINTEGRAL_SP As String = "Los parámetros de mod() deben ser integrales"

    Public Const ERR_INVALID_NUMBER_SP As String = "Error de formato numérico. Se ha econtrado más de un '.' seguidos"
    ''' <summary>
    ''' The 64-digit limit is written by hand here and in ERR_NUMBER_TOO_LONG_EN. Keep both in step
    ''' with the limit actually applied to numbers.
    ''' </summary>
    Public Const ERR_NUMBER_TOO_LONG_SP As String = "Expresión numérica demasiado larga. Tamaño máximo: 64 dígitos"
    ''' <summary>
    ''' This text is for an undefined constant or function name. ERR_EXPID_INEXISTENT, above, covers
    ''' an undefined identifier in more general words.
    ''' </summary>
    Public Const ERR_UNDEFINED_VAR_SP As String = "Identificador de constante o función no definido"

    Public Const ERR_FUNC_REQUIERE_PARENTESIS_SP As String = "Falta '(' tras al identificador de una función"
    Public Const ERR_PARSER_ERROR_UNKNOWN_SP As String = "Error desconocido"

    ''' <summary>
    ''' This is the message tied to rand() parameters. The help text names those parameters min and
    ''' max.
    ''' </summary>
    Public Const ERR_LOWLIMIT_BIGGER_UPLIMIT_SP As String = "Error en los parámetros de la función rand()"
    Public Const ERR_PARENTHESIS_EMPTY_INSIDE_SP As String = "Error. Los paréntesis deben contener alguna expresión"

    ''' <summary>
    ''' Γ and Ψ, like the Spanish accents throughout this module, are non-ASCII. The source file
    ''' must be saved in an encoding that keeps them, such as UTF-8 with a signature, or the
    ''' messages show other characters.
    ''' </summary>
    Public Const ERR_GAMMA_INTEGER_BELOW_ZERO_SP As String = "Función Γ(x) no definida para enteros negativos o factorial negativo."
    ''' <summary>
    ''' The overflow message for Γ(x) depends on the file encoding, as noted above, and so does its
    ''' English twin.
    ''' </summary>
    Public Const ERR_GAMMA_OVERFLOW_SP As String = "'Overflow' en función Γ(x)"
    Public Const ERR_LOGGAMMA_UNDEFINED_SP As String = "Función ln Γ(x) no definida para x<=0"

    ''' <summary>
    ''' The P and Q messages are identical in both languages. Both name P or Q, so either one reads
    ''' correctly whichever function failed.
    ''' </summary>
    Public Const ERR_ATOBIG_GAMMA_PAX_SP As String = "No se puede calcular la función gamma regularizada P o Q con la precisión requerida"
    Public Const ERR_ATOBIG_GAMMA_QAX_SP As String = "No se puede calcular la función gamma regularizada P o Q con la precisión requerida"
    ''' <summary>
    ''' Unlike the shared P-or-Q accuracy text above, the invalid-argument messages name P and Q
    ''' separately, so the user can tell which function rejected its arguments.
    ''' </summary>
    Public Const ERR_GAMMAP_INVALID_ARGUMENTS_SP As String = "Error en los parámetros de función gamma regularizada P"
    Public Const ERR_GAMMAQ_INVALID_ARGUMENTS_SP As String = "Error de parámetros en función gamma regularizada Q"

    Public Const ERR_INCBETA_BAD_PARAMS_SP As String = "No se puede calcular la función Beta regulariazada con la precisión requerida"
    Public Const ERR_IBETRA_BAD_X_SP As String = "Error de parámetros en función Beta regularizada"

    ''' <summary>
    ''' The digamma messages use Ψ and cover overflow, underflow and bad parameters. Each has an
    ''' English twin under the same name ending in _EN.
    ''' </summary>
    Public Const ERR_DIGAMMA_PARAM_OVERFLOW_SP As String = "'Overflow' en función Ψ(x)"
    Public Const ERR_DIGAMMA_PARAM_UNDERFLOW_SP As String = "'Underflow' en función Ψ(x)"
    Public Const ERR_DIGAMMA_NEGATIVE_INT_SP As String = "Error de parámetros en función Ψ(x)"

    Public Const ERR_DERIVATIVE_REQUIERE_PAREN_SP As String = "Falta '(' tras al símbolo de derivación en una función"
    Public Const ERR_DERIFEATURE_UNAVAILABLE_SP As String = "Método de derivación no disponible para función"
    ''' <summary>
    ''' The parameter is named H0 in both languages, so the name stays the same whatever the wording
    ''' around it.
    ''' </summary>
    Public Const ERR_DERIVATIVE_INVALID_FUNC_INTERVAL_SP As String = "El parámetro 'H0' en derivación numérica deber ser positivo"
    Public Const ERR_DERIVATIVE_INVALID_ACCURACY_SP As String = "Precisión requerida demasiado elevada en método de derivación"
    Public Const ERR_DERIVATIVE_INVALID_LAGRANGE_N_SP As String = "Parámetro 'N' inválido en método de Lagrange para derivación numérica"
    Public Const ERR_DERIVATIVE_SYNTAX_ERROR_SP As String = "Error de syntaxis en el uso de derivadas"

    ''' <summary>
    ''' The user-function declaration messages run from an invalid prototype to too many parameters.
    ''' ERR_DEPENDENCY_CANNOTDELETE, in the same group, covers deletion rather than declaration.
    ''' </summary>
    Public Const ERR_INVALID_PROTOTYPE_SP As String = "Prototipo no válido de función de usuario"
    Public Const ERR_PARAMETER_EXPECTED_SP As String = "Error de sintáxis en declaración de función de usuario. Se esperaba parámetro"
    Public Const ERR_TOOMANY_PARAMS_SP As String = "Error de sintáxis en declaración de función de usuario. Demasiados parámetros"
    Public Const ERR_DEPENDENCY_CANNOTDELETE_SP As String = "La función no se puede eliminar al estar referenciada desde otras funciones o constantes"
    Public Const ERR_ERROR_FUNC_PARAMS_SP As String = "Posible error en el número de parámetros de una función"

    Public Const ERR_INTEGRATION_REQUIERE_PAREN_SP As String = "Falta '(' tras al símbolo de integración en una función"
    Public Const ERR_INTEGRATION_INVALID_ACCURACY_SP As String = "Precisión requerida demasiado elevada en método de integración"
    Public Const ERR_INTEGRATION_INVALID_MAXEXTRAPOL_SP As String = "Parámetro 'N' no válido en método de Romberg para integración definida"
    Public Const ERR_INTEGRATION_UNAVAILABLE_SP As String = "Método de integración no disponible para función"
    ''' <summary>
    ''' Trapezoid, Simpson and Romberg each have their own precision message, so the text tells the
    ''' user which integration method could not reach the requested precision.
    ''' </summary>
    Public Const ERR_TRAPEZOIDAL_TOOMANY_STEPS_SP As String = "Método del trapecio. No se puede alcanzar la precisión deseada"
    Public Const ERR_SIMPSON_TOOMANY_STEPS_SP As String = "Método de Simpson. No se puede alcanzar la precisión deseada"
    Public Const ERR_ROMBERG_TOOMANY_STEPS_SP As String = "Método de Romberg. No se puede alcanzar la precisión deseada"
    Public Const ERR_POLYNOMIAL_INTERPOLATION_SP As String = "Método de Romberg. Error interno al interpolar polinomio"
    Public Const ERR_INTEGRATION_BAD_LIMITS_SP As String = "Error en los límites de integración"
    Public Const ERR_INTEGRATION_SYNTAX_ERROR_SP As String = "Error de sintáxis en el uso de la integración definida"

    ''' <summary>
    ''' Messages for the special integrals follow, one or two per function: Ei, En, the sine and
    ''' cosine integrals, Chi and Fresnel.
    ''' </summary>
    Public Const ERR_INTEGRAL_EI_NEG_ARGUMENT_SP As String = "Error en los parámetros de Ei(x)"
    Public Const ERR_INTEGRAL_EI_CANNOT_CALCULATE_SP As String = "Error al calcular Ei(x). No se puede alcanzar la precisión requerida"
    Public Const ERR_INTEGRAL_EN_BAD_ARGS_SP As String = "Error en los parámetros de En(x,n)."
    Public Const ERR_INTEGRAL_EN_CANNOT_CALCULATE_SP As String = "Error al calcular En(x,n). No se puede alcanzar la precisión requerida"
    Public Const ERR_INTEGRAL_SI_NO_ACCURACY_SP As String = "Error al calcular integral trigonométrica. No se puede alcanzar la precisión requerida"
    Public Const ERR_INTEGRAL_CI_UNDEFINED_SP As String = "Error al calcular integral trigonométrica. Precisión requerida demasiado elevada."
    Public Const ERR_INTEGRAL_CHI_UNDEFINED_SP As String = "Integral de coseno hiperbólico no definida para en x <= 0"
    Public Const ERR_INTERGAL_FRESNEL_NO_ACCURACY_SP As String = "Error al calcular integral de Fresnel. No se puede alcanzar la precisión requerida"

    ''' <summary>
    ''' This is the unclassified fallback. ERR_PARSER_ERROR_UNKNOWN above is a separate text with
    ''' its own name.
    ''' </summary>
    Public Const ERR_UNCLASSIFIED_SP As String = "Error no clasificado"
    ''' <summary>
    ''' The trailing space separates the label from whatever is appended to it. For example,
    ''' appending 12 reads "Código de error 12".
    ''' </summary>
    Public Const ERR_EVAL_ERROR_CODE_SP As String = "Código de error "

#End Region

#Region "English Language"

    ''' <summary>
    ''' The English error texts use the same names as the Spanish ones above, with _EN in place of
    ''' _SP. Each Spanish message needs its English twin.
    ''' </summary>
    Public Const ERR_OUTOF_MEMORY_EN As String = "System out of memoty"
    Public Const ERR_EVALUATOR_THREAD_RUNNING_EN As String = "The evaluator is running"

    ''' <summary>
    ''' This pairs with ERR_BUILTIN_ID_SP. An identifier that clashes with a native function or
    ''' constant gets this text in English mode.
    ''' </summary>
    Public Const ERR_BUILTIN_ID_EN As String = "The identifier matches the name of one of the native functions or constants"
    ''' <summary>
    ''' The 128 here must match the Spanish text and the limit actually enforced on identifiers.
    ''' </summary>
    Public Const ERR_ID_TOO_LONG_EN As String = "Identifier too long. Maximum length is 128 characters"
    ''' <summary>
    ''' This text is identical to EVAL_ERROR_INVALID_CHARS_EN. The two names still hold separate
    ''' literals, so each can be reworded without affecting the other.
    ''' </summary>
    Public Const ERR_INVALID_CHARACTERS_EN As String = "Invalid characters found in the expression"
    Public Const ERR_NUMERIC_ID_EN As String = "The identifier cannot match the name of an evaluable expression"
    Public Const ERR_EMPTY_ID_EN As String = "The identifier cannot be an empty string"
    Public Const ERR_USERFNC_LOCALVAR_EQUAL_EN As String = "Local varible conflicts with global entity identifier"
    Public Const ERR_EMPTY_VALUE_EN As String = "The function must contain an expression"

    Public Const ERR_PARENTHESIS_UNBALANCED_EN As String = "Unbalanced parenthesis"

    ''' <summary>
    ''' Like their Spanish twins, these two English texts are identical, so the user sees the same
    ''' sentence for either duplicate case.
    ''' </summary>
    Public Const ERR_EXPID_EXISTS_EN As String = "The identifier already exists"
    Public Const ERR_PACKID_EXISTS_EN As String = "The identifier already exists"
    Public Const ERR_EXPID_INEXISTENT_EN As String = "Undefined identifier"
    Public Const ERR_EMPTY_EXPRESSION_EN As String = "The expression cannot be an empty string"
    Public Const ERR_EXPR_MISSING_ASSIGNEMENT_EN As String = "Symbol '=' not found in user function"
    Public Const ERR_EXPR_SYNTAX_ERROR_EN As String = "Syntax error"
    Public Const ERR_INVALID_NUMERIC_EXP_EN As String = "Invalid numerical expression"
    Public Const ERR_TOOMANY_EXPRESSIONS_EN As String = "User functions contain one expression only"
    Public Const ERR_INFINITE_LOOP_EN As String = "Infinite loop found in user functions"
    Public Const ERR_EXP_UNDERFLOW_EN As String = "Numerical Underflow"
    Public Const ERR_EXP_OVERFLOW_EN As String = "Numerical Overflow"
    ''' <summary>
    ''' The English wording starts with "Domain error", as several English texts below do. The
    ''' Spanish twins do not share that prefix, so code matching on it would work in English only.
    ''' </summary>
    Public Const ERR_EXP_INDEFINITE_EN As String = "Domain error. The function is not defined"
    Public Const ERR_DIVISION_BY_ZERO_EN As String = "Division by zero"

    ''' <summary>
    ''' The 0 to 15 range here must match the Spanish text and the precision actually accepted by
    ''' round().
    ''' </summary>
    Public Const ERR_INVALID_ROUND_PRECISION_EN As String = "The range of round's accuracy is 0 to 15 digits"
    ''' <summary>
    ''' This is the English twin of the mod() message. It states, in English, the same requirement
    ''' that both parameters be integral.
    ''' </summary>
    Public Const ERR_INTREMAINDER_NONINTEGRAL_EN As String = "mod() function requires integral parameters"

    Public Const ERR_INVALID_NUMBER_EN As String = "Numerical format error. More than one '.' found together"
    ''' <summary>
    ''' The 64 here must match the Spanish text and the length limit actually applied to numbers.
    ''' </summary>
    Public Const ERR_NUMBER_TOO_LONG_EN As String = "Numerical expression too long. Maximum length is 64 digits"
    ''' <summary>
    ''' This is the English twin of ERR_UNDEFINED_VAR_SP. It covers names that are neither a known
    ''' function nor a known constant.
    ''' </summary>
    Public Const ERR_UNDEFINED_VAR_EN As String = "Undefined function or constant identifier"

    Public Const ERR_FUNC_REQUIERE_PARENTESIS_EN As String = "Missing symbol'(' after function identifier"
    Public Const ERR_PARSER_ERROR_UNKNOWN_EN As String = "Unknown Error"

    Public Const ERR_LOWLIMIT_BIGGER_UPLIMIT_EN As String = "Error found in rand() function parameters"
    Public Const ERR_PARENTHESIS_EMPTY_INSIDE_EN As String = "Error. Parentheses must contain something"

    Public Const ERR_GAMMA_INTEGER_BELOW_ZERO_EN As String = "Domain error. Γ(x) function is not defined for negative integers."
    Public Const ERR_GAMMA_OVERFLOW_EN As String = "Overflow in Γ(x) function"
    ''' <summary>
    ''' The condition x&lt;=0 is written the same way in both languages, so the symbols read alike
    ''' even where the words differ.
    ''' </summary>
    Public Const ERR_LOGGAMMA_UNDEFINED_EN As String = "Domain error. ln Γ(x) function is not defined for x<=0"

    ''' <summary>
    ''' These two texts are identical, as are their Spanish twins. A wording change should go into
    ''' both names.
    ''' </summary>
    Public Const ERR_ATOBIG_GAMMA_PAX_EN As String = "Cannot calculate the regularized Gamma function P or Q. Requested accuracy too high"
    Public Const ERR_ATOBIG_GAMMA_QAX_EN As String = "Cannot calculate the regularized Gamma function P or Q. Requested accuracy too high"
    ''' <summary>
    ''' Like the Spanish pair, the P and Q invalid-argument texts name their own function, unlike
    ''' the shared accuracy text just above.
    ''' </summary>
    Public Const ERR_GAMMAP_INVALID_ARGUMENTS_EN As String = "Error found in the parameters of regularized Gamma function P"
    Public Const ERR_GAMMAQ_INVALID_ARGUMENTS_EN As String = "Error found in the parameters of regularized Gamma function Q"

    Public Const ERR_INCBETA_BAD_PARAMS_EN As String = "Cannot calculate the regularized beta function. Requested accuracy too high"
    Public Const ERR_IBETRA_BAD_X_EN As String = "Error found in the parameters of regularized Beta function"

    Public Const ERR_DIGAMMA_PARAM_OVERFLOW_EN As String = "Overflow in Ψ(x) function"
    Public Const ERR_DIGAMMA_PARAM_UNDERFLOW_EN As String = "Underflow in Ψ(x) function"
    Public Const ERR_DIGAMMA_NEGATIVE_INT_EN As String = "Error found in the parameters of Ψ(x) function"

    ''' <summary>
    ''' A doubled quote inside a VB string literal stands for a single quote character. The message
    ''' therefore ends with the derivative symbol ' wrapped in double quotes.
    ''' </summary>
    Public Const ERR_DERIVATIVE_REQUIERE_PAREN_EN As String = "Missing symbol '(' after function derivative symbol ""'"""
    ''' <summary>
    ''' The derivative messages carry the prefix "Section of numerical derivatives." in English. The
    ''' Spanish twins phrase the context in their own words.
    ''' </summary>
    Public Const ERR_DERIFEATURE_UNAVAILABLE_EN As String = "Derivative method not available for such function"
    Public Const ERR_DERIVATIVE_INVALID_FUNC_INTERVAL_EN As String = "Section of numerical derivatives. The parameter 'H0' must be positive"
    Public Const ERR_DERIVATIVE_INVALID_ACCURACY_EN As String = "Section of numerical derivatives. Requested accuracy too high"
    Public Const ERR_DERIVATIVE_INVALID_LAGRANGE_N_EN As String = "Section of numerical derivatives. Invalid parameter 'N' in Lagrange method"
    Public Const ERR_DERIVATIVE_SYNTAX_ERROR_EN As String = "Syntax error in numerical derivative"

    Public Const ERR_INVALID_PROTOTYPE_EN As String = "Invalid prototype in user function"
    Public Const ERR_PARAMETER_EXPECTED_EN As String = "Syntax error in user function declaration. Parameter expected."
    Public Const ERR_TOOMANY_PARAMS_EN As String = "Syntax error in user function declaration. Too many parameters"
    Public Const ERR_DEPENDENCY_CANNOTDELETE_EN As String = "The function cannot be deleted because it is referenced from other functions or constants"
    Public Const ERR_ERROR_FUNC_PARAMS_EN As String = "Potential error in function. Incorrect number of parameters"

    ''' <summary>
    ''' The '$' is in single quotes inside the literal and needs no doubling, since only double
    ''' quotes are doubled in VB strings. The Spanish twin does not name the symbol.
    ''' </summary>
    Public Const ERR_INTEGRATION_REQUIERE_PAREN_EN As String = "Missing symbol '(' after function integration symbol '$'"
    Public Const ERR_INTEGRATION_INVALID_ACCURACY_EN As String = "Section of numerical integration. Requested accuracy too high"
    Public Const ERR_INTEGRATION_INVALID_MAXEXTRAPOL_EN As String = "Section of numerical integration. Invalid parameter 'N' in Romberg method"
    Public Const ERR_INTEGRATION_UNAVAILABLE_EN As String = "Integration method not available for such function"
    Public Const ERR_TRAPEZOIDAL_TOOMANY_STEPS_EN As String = "Section of numerical integration. Requested accuracy to high in Trapezoidal rule"
    Public Const ERR_SIMPSON_TOOMANY_STEPS_EN As String = "Section of numerical integration. Requested accuracy to high in Simpson method"
    Public Const ERR_ROMBERG_TOOMANY_STEPS_EN As String = "Section of numerical integration. Requested accuracy to high in Romberg method"
    Public Const ERR_POLYNOMIAL_INTERPOLATION_EN As String = "Section of numerical integration. Polynomial interpolation error in Romberg method"
    ''' <summary>
    ''' This is the English twin of the integration-limits message. Both are separate from the
    ''' precision messages for each method above.
    ''' </summary>
    Public Const ERR_INTEGRATION_BAD_LIMITS_EN As String = "Numerical integration error limits"
    Public Const ERR_INTEGRATION_SYNTAX_ERROR_EN As String = "Syntax error in numerical integration"

    Public Const ERR_INTEGRAL_EI_NEG_ARGUMENT_EN As String = "Error found in the parameters of Ei(x) function"
    ''' <summary>
    ''' The Ei messages are split into bad argument and precision failure, as are the En messages
    ''' below, so each failure shows its own text.
    ''' </summary>
    Public Const ERR_INTEGRAL_EI_CANNOT_CALCULATE_EN As String = "Cannot calculate Ei(x). Requested accuracy too high"
    Public Const ERR_INTEGRAL_EN_BAD_ARGS_EN As String = "Error found in the parameters of En(x,n) function"
    Public Const ERR_INTEGRAL_EN_CANNOT_CALCULATE_EN As String = "Cannot calculate En(x,n). Requested accuracy too high"
    Public Const ERR_INTEGRAL_SI_NO_ACCURACY_EN As String = "Cannot calculate trigonometric integral. Requested accuracy too high"
    Public Const ERR_INTEGRAL_CI_UNDEFINED_EN As String = "Cannot calculate trigonometric integral. Requested accuracy too high"
    ''' <summary>
    ''' Like the other domain texts in English, this starts with "Domain error" and keeps the
    ''' condition x &lt;= 0 as written in Spanish.
    ''' </summary>
    Public Const ERR_INTEGRAL_CHI_UNDEFINED_EN As String = "Domain error. Hyperbolic cosine integral not defined for x <= 0"
    Public Const ERR_INTERGAL_FRESNEL_NO_ACCURACY_EN As String = "Cannot calculate Fresnel integral. Requested accuracy too high"
    Public Const ERR_UNCLASSIFIED_EN As String = "Unclassified Error"
    ''' <summary>
    ''' The trailing space does the same job as in the Spanish version: a code appended after it,
    ''' such as 12, reads "Error code 12".
    ''' </summary>
    Public Const ERR_EVAL_ERROR_CODE_EN As String = "Error code "

#End Region

#End Region

#Region "Language set dialog"

    ' Language set dialogue
    Public Sub fillGUI(ByRef formGUI As DisplayEvaluDump)
        ' Sets every main-form caption from the current language. Only ES and EN are handled; for
        ' any other value the controls keep the captions they already had. The form is passed
        ' ByRef, but only its controls' Text properties change, and the caller's variable is never
        ' reassigned.
        Select Case getLanguage()

            ' Both branches must set the same controls. A control set in only one branch keeps the
            ' previous language's caption after a switch.
            Case "ES"
                ' With evaluates formGUI once and reuses that reference for every assignment in
                ' the block. If formGUI is Nothing, the first member access raises a
                ' NullReferenceException, which can happen only in the ES and EN branches.
                With formGUI

                    ' Each line copies one Private constant into one control's Text property. The
                    ' assignments do not depend on each other, so their order matters only for
                    ' keeping the two branches easy to compare.
                    .LabelCategory.Text = GUI_TEXT_CATEGORY_SP
                    .LabelSysFuncs.Text = GUI_TEXT_SYSFUNCS_SP
                    .LabelUserFuncs.Text = GUI_TEXT_USERFUNCS_SP
                    .GroupBoxWork.Text = GUI_TEXT_GROUPWORK_SP
                    ' The user-function radio button takes the short Funciones caption, while
                    ' LabelUserFuncs above gets the longer Funciones de usuario.
                    .RBSelectUserFunction.Text = GUI_TEXT_SELUSERFUNC_SP
                    ' RBSelectExpression takes GUI_TEXT_EXPRESSIONS, the same text
                    ' LabelExpressions gets further down, so the two always read alike.
                    .RBSelectExpression.Text = GUI_TEXT_EXPRESSIONS_SP
                    .GroupBoxEditor.Text = GUI_TEXT_GROUPEDITOR_SP
                    .GroupBoxDisk.Text = GUI_TEXT_GROUPDISK_SP
                    .ButtonAddWorkFunc.Text = GUI_TEXT_ADDWORKFUNC_SP
                    .ButtonEditWorkFunc.Text = GUI_TEXT_EDITWORKFUNC_SP
                    .ButtonCheckEditWorkFunc.Text = GUI_TEXT_CHECKEDITFUNC_SP
                    .ButtonDeleteWorkFunc.Text = GUI_TEXT_DELETEFUNC_SP
                    .ButtonLoad.Text = GUI_TEXT_LOADFUNC_SP
                    .ButtonSave.Text = GUI_TEXT_SAVE_FUNC_SP
                    .ButtonSaveAs.Text = GUI_TEXT_SAVEAS_FUNC_SP
                    .CheckBoxTrackChanges.Text = GUI_TEXT_TRACKCHANGES_SP
                    .GroupOptions.Text = GUI_TEXT_GROUPOPTIONS_SP
                    .GroupAngles.Text = GUI_TEXT_GROUPANGLES_SP
                    ' Only the group caption and the trapezoid option are set for integration
                    ' here. Any other option inside the group keeps the caption it already had.
                    .GroupIntegration.Text = GUI_TEXT_GROUPINTEGRATION_SP
                    .RBTrapezoid.Text = GUI_TEXT_TRAPEZOID_SP
                    .ButtonApplyIntegration.Text = GUI_TEXT_APPLYINTEGRATION_SP
                    .GroupDifferentiation.Text = GUI_TEXT_GROUP_DERIVATIVE_SP
                    .RBCentralDifference.Text = GUI_TEXT_CENTRALDIFF_SP
                    .ButtonApplyDerivative.Text = GUI_TEXT_APPLYDERIVATIVE_SP
                    .LabelExpressions.Text = GUI_TEXT_EXPRESSIONS_SP
                    .GroupBoxCalculate.Text = GUI_TEXT_GROUPCALCULATE_SP
                    ' Any caption ButtonEvaluate carries at the time of this call is replaced with
                    ' the evaluate text. Calling fillGUI again therefore resets the button to
                    ' Calcular under ES.
                    .ButtonEvaluate.Text = GUI_TEXT_EVALUATE_SP
                    .ButtonAbout.Text = GUI_TEXT_ABOUT_SP
                    .ButtonHelp.Text = GUI_TEXT_HELP_SP
                    .ButtonExit.Text = GUI_TEXT_EXIT_SP
                    ' ButtonLanguage gets the word for language in the language now active: Idioma
                    ' under ES and Language under EN.
                    .ButtonLanguage.Text = GUI_TEXT_LANGUAGE_SP

                End With

            ' This branch mirrors the Spanish one control for control and in the same order. A
            ' line present in one list and absent from the other is easy to spot when comparing
            ' them.
            Case "EN"
                ' The English branch opens its own With on formGUI. getLanguage has been called
                ' only once, by the Select, for the whole refresh, whichever branch runs.
                With formGUI
                    .LabelCategory.Text = GUI_TEXT_CATEGORY_EN
                    .LabelSysFuncs.Text = GUI_TEXT_SYSFUNCS_EN
                    .LabelUserFuncs.Text = GUI_TEXT_USERFUNCS_EN
                    .GroupBoxWork.Text = GUI_TEXT_GROUPWORK_EN
                    .RBSelectUserFunction.Text = GUI_TEXT_SELUSERFUNC_EN
                    ' This uses the same constant as LabelExpressions below, matching the Spanish
                    ' branch.
                    .RBSelectExpression.Text = GUI_TEXT_EXPRESSIONS_EN
                    .GroupBoxEditor.Text = GUI_TEXT_GROUPEDITOR_EN
                    .GroupBoxDisk.Text = GUI_TEXT_GROUPDISK_EN
                    .ButtonAddWorkFunc.Text = GUI_TEXT_ADDWORKFUNC_EN
                    .ButtonEditWorkFunc.Text = GUI_TEXT_EDITWORKFUNC_EN
                    .ButtonCheckEditWorkFunc.Text = GUI_TEXT_CHECKEDITFUNC_EN
                    .ButtonDeleteWorkFunc.Text = GUI_TEXT_DELETEFUNC_EN
                    .ButtonLoad.Text = GUI_TEXT_LOADFUNC_EN
                    .ButtonSave.Text = GUI_TEXT_SAVE_FUNC_EN
                    .ButtonSaveAs.Text = GUI_TEXT_SAVEAS_FUNC_EN
                    .CheckBoxTrackChanges.Text = GUI_TEXT_TRACKCHANGES_EN
                    .GroupOptions.Text = GUI_TEXT_GROUPOPTIONS_EN
                    .GroupAngles.Text = GUI_TEXT_GROUPANGLES_EN
                    .GroupIntegration.Text = GUI_TEXT_GROUPINTEGRATION_EN
                    .RBTrapezoid.Text = GUI_TEXT_TRAPEZOID_EN
                    .ButtonApplyIntegration.Text = GUI_TEXT_APPLYINTEGRATION_EN
                    .GroupDifferentiation.Text = GUI_TEXT_GROUP_DERIVATIVE_EN
                    .RBCentralDifference.Text = GUI_TEXT_CENTRALDIFF_EN
                    .ButtonApplyDerivative.Text = GUI_TEXT_APPLYDERIVATIVE_EN
                    .LabelExpressions.Text = GUI_TEXT_EXPRESSIONS_EN
                    .GroupBoxCalculate.Text = GUI_TEXT_GROUPCALCULATE_EN
                    ' This matches the Spanish ButtonEvaluate line. Under EN a refresh sets the
                    ' button to Calculate, replacing any caption it had before.
                    .ButtonEvaluate.Text = GUI_TEXT_EVALUATE_EN
                    .ButtonAbout.Text = GUI_TEXT_ABOUT_EN
                    .ButtonHelp.Text = GUI_TEXT_HELP_EN
                    .ButtonExit.Text = GUI_TEXT_EXIT_EN
                    ' This is the last assignment of the English list, matching the last Spanish
                    ' one. Each branch sets thirty-one controls, the same ones in the same order.
                    .ButtonLanguage.Text = GUI_TEXT_LANGUAGE_EN

                End With

        End Select
    End Sub

#End Region

#End Region

End Module
