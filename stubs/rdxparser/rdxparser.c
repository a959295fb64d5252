/*
 * rdxparser stand-in: a small working replacement for the parser SDK's native rdxparser.dll,
 * which cannot be had. It is written from its callers in src/ (rdxapi.vb and the classes that
 * use it) and from ../shared/rdxparser.md, not from any published SDK. Built as librdxparser.so,
 * which Mono loads for Lib "rdxparser.dll". Special functions are handed to GNU GSL.
 * rxSendMagicKey always refuses: there is no licence here.
 */
#include <math.h>
#include <pthread.h>
#include <stdlib.h>
#include <string.h>
#include <ctype.h>
#include <gsl/gsl_errno.h>
#include <gsl/gsl_sf.h>
#include <gsl/gsl_integration.h>

/* enumCodeError values of rdxapi.vb */
enum {
    ERR_NO_ERROR = 0, ERR_EVALUATOR_THREAD_RUNNING = 2, ERR_EVALUATOR_ABORTED = 3,
    ERR_BUILTIN_ID = 16, ERR_ID_TOO_LONG = 17, ERR_INVALID_CHARACTERS = 18, ERR_NUMERIC_ID = 19,
    ERR_PACKID_EXISTS = 256, ERR_PACKID_INEXISTENT = 257,
    ERR_EMPTY_ID = 768, ERR_USERFNC_LOCALVAR_EQUAL = 769, ERR_EMPTY_VALUE = 770,
    ERR_PARENTHESIS_UNBALANCED = 771, ERR_EXPID_EXISTS = 772, ERR_EXPID_INEXISTENT = 773,
    ERR_EMPTY_EXPRESSION = 774, ERR_EXPR_MISSING_ASSIGNEMENT = 775, ERR_EXPR_SYNTAX_ERROR = 776,
    ERR_INFINITE_LOOP = 781, ERR_PARENTHESIS_EMPTY_INSIDE = 782,
    ERR_EXP_OVERFLOW = 1025, ERR_EXP_INDEFINITE = 1026, ERR_DIVISION_BY_ZERO = 1027,
    ERR_INVALID_ROUND_PRECISION = 1028, ERR_INTREMAINDER_NONINTEGRAL = 1029,
    ERR_INVALID_NUMBER = 1033, ERR_NUMBER_TOO_LONG = 1034, ERR_UNDEFINED_VAR = 1035,
    ERR_FUNC_REQUIERE_PARENTESIS = 1036, ERR_LOWLIMIT_BIGGER_UPLIMIT = 1039,
    ERR_GAMMA_INTEGER_BELOW_ZERO = 1280, ERR_GAMMA_OVERFLOW = 1281, ERR_LOGGAMMA_UNDEFINED = 1282,
    ERR_ATOBIG_GAMMA_PAX = 1284, ERR_ATOBIG_GAMMA_QAX = 1285,
    ERR_GAMMAP_INVALID_ARGUMENTS = 1286, ERR_GAMMAQ_INVALID_ARGUMENTS = 1287,
    ERR_INCBETA_BAD_PARAMS = 1288, ERR_IBETRA_BAD_X = 1289,
    ERR_DIGAMMA_PARAM_OVERFLOW = 1290, ERR_DIGAMMA_PARAM_UNDERFLOW = 1291, ERR_DIGAMMA_NEGATIVE_INT = 1292,
    ERR_DERIVATIVE_REQUIERE_PAREN = 1301, ERR_DERIFEATURE_UNAVAILABLE = 1302,
    ERR_DERIVATIVE_INVALID_FUNC_INTERVAL = 1303, ERR_DERIVATIVE_INVALID_LAGRANGE_N = 1304,
    ERR_DERIVATIVE_SYNTAX_ERROR = 1306,
    ERR_INVALID_PROTOTYPE = 1317, ERR_PARAMETER_EXPECTED = 1318, ERR_TOOMANY_PARAMS = 1319,
    ERR_ERROR_FUNC_PARAMS = 1321,
    ERR_INTEGRATION_REQUIERE_PAREN = 1536, ERR_INTEGRATION_INVALID_ACCURACY = 1537,
    ERR_INTEGRATION_INVALID_MAXEXTRAPOL = 1538, ERR_INTEGRATION_UNAVAILABLE = 1539,
    ERR_TRAPEZOIDAL_TOOMANY_STEPS = 1540, ERR_SIMPSON_TOOMANY_STEPS = 1541,
    ERR_ROMBERG_TOOMANY_STEPS = 1542, ERR_POLYNOMIAL_INTERPOLATION = 1543,
    ERR_INTEGRATION_BAD_LIMITS = 1544, ERR_INTEGRATION_SYNTAX_ERROR = 1545,
    ERR_FACTORIAL_OVERFLOW = 1600, ERR_FACTORIAL_NEG_INTEGER = 1601,
    ERR_INTEGRAL_EI_NEG_ARGUMENT = 1616, ERR_INTEGRAL_EI_CANNOT_CALCULATE = 1617,
    ERR_INTEGRAL_EN_BAD_ARGS = 1618, ERR_INTEGRAL_EN_CANNOT_CALCULATE = 1619,
    ERR_INTEGRAL_SI_NO_ACCURACY = 1620, ERR_INTEGRAL_CI_UNDEFINED = 1621,
    ERR_INTEGRAL_CI_NO_ACCURACY = 1622, ERR_INTEGRAL_CHI_UNDEFINED = 1623,
    ERR_INTERGAL_FRESNEL_NO_ACCURACY = 1624,
    ERR_NO_SDK_LICENSE = 1863
};

#define MAX_ID 128
#define MAX_DIGITS 64
#define MAX_PARAMS 16
#define MAX_DEPTH 256
#define MIN_REFINEMENTS 4

/* ------------------------------------------------------------------ built-in lists */

enum {
    B_ACOS, B_ACOSEC, B_ACOTAN, B_ASEC, B_ASIN, B_ATAN, B_ATAN2, B_COS, B_COSEC, B_COTAN, B_COVERS,
    B_DTOR, B_EXSEC, B_GD, B_HAVERS, B_INVGD, B_RTOD, B_SEC, B_SIN, B_SINC, B_TAN, B_VERS,
    B_ACOSECH, B_ACOSH, B_ACOTANH, B_ASECH, B_ASINH, B_ATANH, B_COSECH, B_COSH, B_COTANH, B_SECH,
    B_SINH, B_TANH,
    B_EXP, B_ANTILOG, B_LN, B_LOG, B_LOG10, B_NTHROOT, B_SQRT,
    B_BETA, B_BETAI, B_BETAREG, B_DIGAMMA, B_GAMMA, B_GAMMALN, B_GAMMALOW, B_GAMMAP, B_GAMMAQ,
    B_GAMMAUP,
    B_CFRES, B_CFRES1, B_CFRES2, B_CHI, B_CI, B_EI, B_EN, B_SFRES, B_SFRES1, B_SFRES2, B_SHI, B_SI,
    B_ABS, B_BESSELJ, B_BESSELY, B_CEIL, B_FLOOR, B_FRAC, B_INT, B_MAX, B_MIN, B_MOD, B_RAND,
    B_ROUND, B_SGN,
    NUM_BUILTINS
};

static const struct { const char *id; int nargs; int type; const char *key; } builtins[NUM_BUILTINS] = {
    [B_ACOS] = {"acos", 1, 1, "DESC_TRIGO_ACOS"}, [B_ACOSEC] = {"acosec", 1, 1, "DESC_TRIGO_ACOSEC"},
    [B_ACOTAN] = {"acotan", 1, 1, "DESC_TRIGO_ACOTAN"}, [B_ASEC] = {"asec", 1, 1, "DESC_TRIGO_ASEC"},
    [B_ASIN] = {"asin", 1, 1, "DESC_TRIGO_ASIN"}, [B_ATAN] = {"atan", 1, 1, "DESC_TRIGO_ATAN"},
    [B_ATAN2] = {"atan2", 2, 1, "DESC_TRIGO_ATAN2"}, [B_COS] = {"cos", 1, 1, "DESC_TRIGO_COS"},
    [B_COSEC] = {"cosec", 1, 1, "DESC_TRIGO_COSEC"}, [B_COTAN] = {"cotan", 1, 1, "DESC_TRIGO_COTAN"},
    [B_COVERS] = {"covers", 1, 1, "DESC_TRIGO_COVERS"}, [B_DTOR] = {"dtor", 1, 1, "DESC_TRIGO_DTOR"},
    [B_EXSEC] = {"exsec", 1, 1, "DESC_TRIGO_EXSEC"}, [B_GD] = {"gd", 1, 1, "DESC_TRIGO_GD"},
    [B_HAVERS] = {"havers", 1, 1, "DESC_TRIGO_HAVERS"}, [B_INVGD] = {"invgd", 1, 1, "DESC_TRIGO_INVGD"},
    [B_RTOD] = {"rtod", 1, 1, "DESC_TRIGO_RTOD"}, [B_SEC] = {"sec", 1, 1, "DESC_TRIGO_SEC"},
    [B_SIN] = {"sin", 1, 1, "DESC_TRIGO_SIN"}, [B_SINC] = {"sinc", 1, 1, "DESC_TRIGO_SINC"},
    [B_TAN] = {"tan", 1, 1, "DESC_TRIGO_TAN"}, [B_VERS] = {"vers", 1, 1, "DESC_TRIGO_VERS"},
    [B_ACOSECH] = {"acosech", 1, 2, "DESC_HIPER_ACOSECH"}, [B_ACOSH] = {"acosh", 1, 2, "DESC_HIPER_ACOSH"},
    [B_ACOTANH] = {"acotanh", 1, 2, "DESC_HIPER_ACOTANH"}, [B_ASECH] = {"asech", 1, 2, "DESC_HIPER_ASECH"},
    [B_ASINH] = {"asinh", 1, 2, "DESC_HIPER_ASINH"}, [B_ATANH] = {"atanh", 1, 2, "DESC_HIPER_ATANH"},
    [B_COSECH] = {"cosech", 1, 2, "DESC_HIPER_COSECH"}, [B_COSH] = {"cosh", 1, 2, "DESC_HIPER_COSH"},
    [B_COTANH] = {"cotanh", 1, 2, "DESC_HIPER_COTANH"}, [B_SECH] = {"sech", 1, 2, "DESC_HIPER_SECH"},
    [B_SINH] = {"sinh", 1, 2, "DESC_HIPER_SINH"}, [B_TANH] = {"tanh", 1, 2, "DESC_HIPER_TANH"},
    [B_EXP] = {"exp", 1, 3, "DESC_EXPO_ANTILN"}, [B_ANTILOG] = {"antilog", 2, 3, "DESC_EXPO_ANTILOG"},
    [B_LN] = {"ln", 1, 3, "DESC_EXPO_LN"}, [B_LOG] = {"log", 2, 3, "DESC_EXPO_LOG"},
    [B_LOG10] = {"log10", 1, 3, "DESC_EXPO_LOG10"}, [B_NTHROOT] = {"nthroot", 2, 3, "DESC_EXPO_NTHROOT"},
    [B_SQRT] = {"sqrt", 1, 3, "DESC_EXPO_SQRT"},
    [B_BETA] = {"beta", 2, 4, "DESC_GAMMA_BETA"}, [B_BETAI] = {"betai", 3, 4, "DESC_GAMMA_BETAI"},
    [B_BETAREG] = {"betareg", 3, 4, "DESC_GAMMA_BETAREG"}, [B_DIGAMMA] = {"digamma", 1, 4, "DESC_GAMMA_DIGAMMA"},
    [B_GAMMA] = {"gamma", 1, 4, "DESC_GAMMA_GAMMA"}, [B_GAMMALN] = {"gammaln", 1, 4, "DESC_GAMMA_GAMMALN"},
    [B_GAMMALOW] = {"gammalow", 2, 4, "DESC_GAMMA_GAMMALOW"}, [B_GAMMAP] = {"gammaP", 2, 4, "DESC_GAMMA_GAMMAP"},
    [B_GAMMAQ] = {"gammaQ", 2, 4, "DESC_GAMMA_GAMMAQ"}, [B_GAMMAUP] = {"gammaup", 2, 4, "DESC_GAMMA_GAMMAUP"},
    [B_CFRES] = {"CFres", 1, 5, "DESC_INTEGRAL_CFRES"}, [B_CFRES1] = {"CFres1", 1, 5, "DESC_INTEGRAL_CFRES1"},
    [B_CFRES2] = {"CFres2", 1, 5, "DESC_INTEGRAL_CFRES2"}, [B_CHI] = {"Chi", 1, 5, "DESC_INTEGRAL_CHI"},
    [B_CI] = {"Ci", 1, 5, "DESC_INTEGRAL_CI"}, [B_EI] = {"Ei", 1, 5, "DESC_INTEGRAL_EI"},
    [B_EN] = {"En", 2, 5, "DESC_INTEGRAL_EN"}, [B_SFRES] = {"SFres", 1, 5, "DESC_INTEGRAL_SFRES"},
    [B_SFRES1] = {"SFres1", 1, 5, "DESC_INTEGRAL_SFRES1"}, [B_SFRES2] = {"SFres2", 1, 5, "DESC_INTEGRAL_SFRES2"},
    [B_SHI] = {"Shi", 1, 5, "DESC_INTEGRAL_SHI"}, [B_SI] = {"Si", 1, 5, "DESC_INTEGRAL_SI"},
    [B_ABS] = {"abs", 1, 6, "DESC_OTHERS_ABS"}, [B_BESSELJ] = {"besselj", 2, 6, "DESC_OTHERS_BESSELJ"},
    [B_BESSELY] = {"bessely", 2, 6, "DESC_OTHERS_BESSELY"}, [B_CEIL] = {"ceil", 1, 6, "DESC_OTHERS_CEIL"},
    [B_FLOOR] = {"floor", 1, 6, "DESC_OTHERS_FLOOR"}, [B_FRAC] = {"frac", 1, 6, "DESC_OTHERS_FRAC"},
    [B_INT] = {"int", 1, 6, "DESC_OTHERS_INT"}, [B_MAX] = {"max", 2, 6, "DESC_OTHERS_MAX"},
    [B_MIN] = {"min", 2, 6, "DESC_OTHERS_MIN"}, [B_MOD] = {"mod", 2, 6, "DESC_OTHERS_MOD"},
    [B_RAND] = {"rand", 2, 6, "DESC_OTHERS_RAND"}, [B_ROUND] = {"round", 2, 6, "DESC_OTHERS_ROUND"},
    [B_SGN] = {"sgn", 1, 6, "DESC_OTHERS_SGN"},
};

#define NUM_CONSTANTS 13
static const struct { const char *id; double value; const char *key; } constants[NUM_CONSTANTS] = {
    {"APERY", 1.2020569031595942853997381, "DESC_CONST_APERY"},
    {"BACKHOUSE", 1.4560749485826896713995953511165, "DESC_CONST_BACKHOUSE"},
    {"BERSTEIN", 0.2801694990238691330364364912307, "DESC_CONST_BERSTEIN"},
    {"CATALAN", 0.9159655941772190150546035149321, "DESC_CONST_CATALAN"},
    {"CHAMPERNOWNE", 0.1234567891011121314151617181920, "DESC_CONST_CHAMPERNOWNE"},
    {"CHAPTER", 1.2599210498948731647672106072782, "DESC_CONST_CHAPTER"},
    {"COPERDO", 0.2357111317192329313741434753596, "DESC_CONST_COPERDO"},
    {"EUMAS", 0.5772156649015328606065120900824, "DESC_CONST_EUMAS"},
    {"EXP1", 2.7182818284590452353602874713527, "DESC_CONST_EXP1"},
    {"GOLDENRATIO", 1.6180339887498948482045868343656, "DESC_CONST_GOLDENRATIO"},
    {"GOMPERTZ", 0.5963473623231940743410784993693, "DESC_CONST_GOMPERTZ"},
    {"LEHMER", 0.5926327182016361971040786049957, "DESC_CONST_LEHMER"},
    {"PI", 3.1415926535897932384626433832795, "DESC_CONST_PI"},
};

typedef struct { int type; char *id; char *description; } DUO_FUNC_LIST;
typedef struct { int type; char *id; double value; char *description; } DUO_CONSTANTS_LIST;

static int find_builtin(const char *s)
{
    for (int i = 0; i < NUM_BUILTINS; i++)
        if (strcmp(builtins[i].id, s) == 0) return i;
    return -1;
}

static int find_constant(const char *s)
{
    for (int i = 0; i < NUM_CONSTANTS; i++)
        if (strcmp(constants[i].id, s) == 0) return i;
    return -1;
}

/* ------------------------------------------------------------------ state */

enum { N_NUM, N_VAR, N_NEG, N_ADD, N_SUB, N_MUL, N_DIV, N_POW, N_FACT, N_CALLB, N_CALLU, N_DERIV, N_INTEG };

typedef struct node {
    int kind, bi, nargs;
    double num;
    char *name;
    struct node **args;
} node;

typedef struct { char *id; node *ast; double value; } expression;
typedef struct { char *name; expression *exprs; int n; } pack;
typedef struct { char *name; int np; char *params[MAX_PARAMS]; node *body; } userfunc;
typedef struct { char *name; node *ast; } userconst;

static pack *packs; static int npacks;
static userfunc *funcs; static int nfuncs;
static userconst *consts; static int nconsts;

static volatile int running, stop_requested;
static int angle_degrees;
static int deri_method = 1; static double deri_step = 1e-6, deri_more;
static int inte_method = 1; static double inte_accuracy = 1e-4; static int inte_max = 20, inte_more;

__attribute__((constructor)) static void init(void) { gsl_set_error_handler_off(); }

static void free_node(node *n)
{
    if (!n) return;
    for (int i = 0; i < n->nargs; i++) free_node(n->args[i]);
    free(n->args); free(n->name); free(n);
}

/* ------------------------------------------------------------------ parser */

typedef struct { const char *s; int err; } parser;

static void skip(parser *p) { while (*p->s == ' ' || *p->s == '\t') p->s++; }

static node *mk(int kind, int nargs)
{
    node *n = calloc(1, sizeof *n);
    n->kind = kind; n->nargs = nargs;
    if (nargs) n->args = calloc(nargs, sizeof(node *));
    return n;
}

static node *fail(parser *p, int code, node *n)
{
    if (!p->err) p->err = code;
    free_node(n);
    return NULL;
}

static node *parse_expr(parser *p);
static node *parse_unary(parser *p);

static node *parse_number(parser *p)
{
    const char *start = p->s;
    int digits = 0, dots = 0;
    while (isdigit((unsigned char)*p->s) || *p->s == '.') {
        if (*p->s == '.') dots++; else digits++;
        p->s++;
    }
    if (dots > 1 || digits == 0) return fail(p, ERR_INVALID_NUMBER, NULL);
    if (digits > MAX_DIGITS) return fail(p, ERR_NUMBER_TOO_LONG, NULL);
    if (*p->s == 'E' || *p->s == 'e') {
        const char *e = p->s + 1;
        if (*e == '+' || *e == '-') e++;
        if (isdigit((unsigned char)*e)) {
            while (isdigit((unsigned char)*e)) e++;
            p->s = e;
        }
    }
    node *n = mk(N_NUM, 0);
    n->num = strtod(start, NULL);
    return n;
}

/* Reads "(a, b, ...)" after a name; the "(" is the current character. */
static node *parse_args(parser *p, node *n)
{
    p->s++;
    skip(p);
    if (*p->s == ')') return fail(p, ERR_PARENTHESIS_EMPTY_INSIDE, n);
    for (;;) {
        node *a = parse_expr(p);
        if (!a) return fail(p, ERR_EXPR_SYNTAX_ERROR, n);
        n->args = realloc(n->args, (n->nargs + 1) * sizeof(node *));
        n->args[n->nargs++] = a;
        skip(p);
        if (*p->s == ',') { p->s++; continue; }
        if (*p->s == ')') { p->s++; return n; }
        return fail(p, ERR_EXPR_SYNTAX_ERROR, n);
    }
}

static node *parse_primary(parser *p)
{
    skip(p);
    char c = *p->s;
    if (isdigit((unsigned char)c) || c == '.') return parse_number(p);
    if (c == '(') {
        p->s++;
        skip(p);
        if (*p->s == ')') return fail(p, ERR_PARENTHESIS_EMPTY_INSIDE, NULL);
        node *n = parse_expr(p);
        if (!n) return NULL;
        skip(p);
        if (*p->s != ')') return fail(p, ERR_EXPR_SYNTAX_ERROR, n);
        p->s++;
        return n;
    }
    if (isalpha((unsigned char)c) || c == '_') {
        const char *start = p->s;
        while (isalnum((unsigned char)*p->s) || *p->s == '_') p->s++;
        size_t len = p->s - start;
        if (len > MAX_ID) return fail(p, ERR_ID_TOO_LONG, NULL);
        char *name = strndup(start, len);
        int bi = find_builtin(name);
        node *n;
        if (*p->s == '\'' || *p->s == '$') {
            int deriv = *p->s == '\'';
            p->s++;
            n = mk(deriv ? N_DERIV : N_INTEG, 0);
            n->name = name;
            if (*p->s != '(')
                return fail(p, deriv ? ERR_DERIVATIVE_REQUIERE_PAREN : ERR_INTEGRATION_REQUIERE_PAREN, n);
            if (!parse_args(p, n)) return NULL;
            if (n->nargs != (deriv ? 1 : 2))
                return fail(p, deriv ? ERR_DERIVATIVE_SYNTAX_ERROR : ERR_INTEGRATION_SYNTAX_ERROR, n);
            return n;
        }
        if (*p->s == '(') {
            n = mk(bi >= 0 ? N_CALLB : N_CALLU, 0);
            n->name = name; n->bi = bi;
            if (!parse_args(p, n)) return NULL;
            if (bi >= 0 && n->nargs != builtins[bi].nargs) return fail(p, ERR_ERROR_FUNC_PARAMS, n);
            return n;
        }
        if (bi >= 0) { free(name); return fail(p, ERR_FUNC_REQUIERE_PARENTESIS, NULL); }
        n = mk(N_VAR, 0);
        n->name = name;
        return n;
    }
    return fail(p, ERR_EXPR_SYNTAX_ERROR, NULL);
}

static node *parse_power(parser *p)
{
    node *n = parse_primary(p);
    if (!n) return NULL;
    skip(p);
    while (*p->s == '!') {
        node *f = mk(N_FACT, 1);
        f->args[0] = n; n = f;
        p->s++; skip(p);
    }
    if (*p->s == '^') {
        p->s++;
        node *r = parse_unary(p);
        if (!r) return fail(p, ERR_EXPR_SYNTAX_ERROR, n);
        node *b = mk(N_POW, 2);
        b->args[0] = n; b->args[1] = r;
        return b;
    }
    return n;
}

static node *parse_unary(parser *p)
{
    skip(p);
    if (*p->s == '-' || *p->s == '+') {
        int neg = *p->s == '-';
        p->s++;
        node *n = parse_unary(p);
        if (!n || !neg) return n;
        node *u = mk(N_NEG, 1);
        u->args[0] = n;
        return u;
    }
    return parse_power(p);
}

static node *parse_binary(parser *p, int level)
{
    node *n = level ? parse_unary(p) : parse_binary(p, 1);
    if (!n) return NULL;
    for (;;) {
        skip(p);
        char c = *p->s;
        int kind = level ? (c == '*' ? N_MUL : c == '/' ? N_DIV : -1) : (c == '+' ? N_ADD : c == '-' ? N_SUB : -1);
        if (kind < 0) return n;
        p->s++;
        node *r = level ? parse_unary(p) : parse_binary(p, 1);
        if (!r) return fail(p, ERR_EXPR_SYNTAX_ERROR, n);
        node *b = mk(kind, 2);
        b->args[0] = n; b->args[1] = r;
        n = b;
    }
}

static node *parse_expr(parser *p) { return parse_binary(p, 0); }

/* Checks characters and parentheses, then parses; returns the tree or NULL with *err set. */
static node *compile(const char *text, int *err)
{
    int depth = 0;
    for (const char *c = text; *c; c++) {
        if (!isalnum((unsigned char)*c) && !strchr("_.+-*/^!(),'$ \t", *c)) { *err = ERR_INVALID_CHARACTERS; return NULL; }
        if (*c == '(') depth++;
        if (*c == ')' && --depth < 0) break;
    }
    if (depth != 0) { *err = ERR_PARENTHESIS_UNBALANCED; return NULL; }
    parser p = {text, 0};
    node *n = parse_expr(&p);
    skip(&p);
    if (n && *p.s) n = fail(&p, ERR_EXPR_SYNTAX_ERROR, n);
    *err = n ? ERR_NO_ERROR : (p.err ? p.err : ERR_EXPR_SYNTAX_ERROR);
    return n;
}

/* ------------------------------------------------------------------ evaluation */

typedef struct { char *const *names; const double *values; int n; int depth; } context;

static int eval(node *n, context *cx, double *out);

static int finite_result(double v, double *out)
{
    if (isnan(v)) return ERR_EXP_INDEFINITE;
    if (isinf(v)) return ERR_EXP_OVERFLOW;
    *out = v;
    return ERR_NO_ERROR;
}

static double angle_in(double x) { return angle_degrees ? x * M_PI / 180.0 : x; }
static double angle_out(double x) { return angle_degrees ? x * 180.0 / M_PI : x; }

static int divide(double a, double b, double *out)
{
    if (b == 0.0) return ERR_DIVISION_BY_ZERO;
    return finite_result(a / b, out);
}

/* A GSL status turned into a code: domain errors and the others each have their own. */
static int gsl_result(int status, const gsl_sf_result *g, int domain_code, int other_code, double *out)
{
    if (status == GSL_SUCCESS) return finite_result(g->val, out);
    if (status == GSL_EDOM) return domain_code;
    if (status == GSL_EOVRFLW) return ERR_EXP_OVERFLOW;
    if (status == GSL_EUNDRFLW) { *out = 0.0; return ERR_NO_ERROR; }
    return other_code;
}

static double fresnel_integrand(double t, void *cosine)
{
    double a = M_PI * t * t / 2.0;
    return *(int *)cosine ? cos(a) : sin(a);
}

/* C(x) or S(x) = integral from 0 to x of cos or sin(pi t^2 / 2); asymptotic form for large x. */
static int fresnel(int cosine, double x, double *out)
{
    double ax = fabs(x), r;
    if (ax > 6.0) {
        double z = M_PI * ax * ax, f = 0, g = 0, tf = 1.0 / (M_PI * ax), tg = 1.0 / (M_PI * M_PI * ax * ax * ax);
        for (int m = 0; m < 12; m++) {
            f += tf; g += tg;
            tf *= -(4.0 * m + 1) * (4.0 * m + 3) / (z * z);
            tg *= -(4.0 * m + 3) * (4.0 * m + 5) / (z * z);
        }
        double s = sin(z / 2.0), c = cos(z / 2.0);
        r = cosine ? 0.5 + f * s - g * c : 0.5 - f * c - g * s;
    } else {
        gsl_integration_workspace *w = gsl_integration_workspace_alloc(1000);
        gsl_function F = {fresnel_integrand, &cosine};
        double e;
        int st = gsl_integration_qag(&F, 0.0, ax, 1e-14, 1e-12, 1000, GSL_INTEG_GAUSS61, w, &r, &e);
        gsl_integration_workspace_free(w);
        if (st) return ERR_INTERGAL_FRESNEL_NO_ACCURACY;
    }
    return finite_result(x < 0 ? -r : r, out);
}

static int is_integer(double x) { return x == floor(x); }

static int builtin(int id, const double *a, double *out)
{
    double x = a[0], y = a[1], r;
    gsl_sf_result g;
    int st;
    switch (id) {
    case B_SIN: return finite_result(sin(angle_in(x)), out);
    case B_COS: return finite_result(cos(angle_in(x)), out);
    case B_TAN: return finite_result(tan(angle_in(x)), out);
    case B_SEC: return divide(1.0, cos(angle_in(x)), out);
    case B_COSEC: return divide(1.0, sin(angle_in(x)), out);
    case B_COTAN: return divide(cos(angle_in(x)), sin(angle_in(x)), out);
    case B_VERS: return finite_result(1.0 - cos(angle_in(x)), out);
    case B_COVERS: return finite_result(1.0 - sin(angle_in(x)), out);
    case B_HAVERS: return finite_result((1.0 - cos(angle_in(x))) / 2.0, out);
    case B_EXSEC:
        if ((st = divide(1.0, cos(angle_in(x)), &r))) return st;
        return finite_result(r - 1.0, out);
    case B_INVGD: return finite_result(asinh(tan(angle_in(x))), out);
    case B_ASIN: return finite_result(angle_out(asin(x)), out);
    case B_ACOS: return finite_result(angle_out(acos(x)), out);
    case B_ATAN: return finite_result(angle_out(atan(x)), out);
    case B_ATAN2: return finite_result(angle_out(atan2(y, x)), out);
    case B_ASEC: if ((st = divide(1.0, x, &r))) return st; return finite_result(angle_out(acos(r)), out);
    case B_ACOSEC: if ((st = divide(1.0, x, &r))) return st; return finite_result(angle_out(asin(r)), out);
    case B_ACOTAN: return finite_result(angle_out(x == 0.0 ? M_PI / 2.0 : atan(1.0 / x)), out);
    case B_GD: return finite_result(angle_out(atan(sinh(x))), out);
    case B_DTOR: return finite_result(x * M_PI / 180.0, out);
    case B_RTOD: return finite_result(x * 180.0 / M_PI, out);
    case B_SINC: return finite_result(x == 0.0 ? 1.0 : sin(x) / x, out);
    case B_SINH: return finite_result(sinh(x), out);
    case B_COSH: return finite_result(cosh(x), out);
    case B_TANH: return finite_result(tanh(x), out);
    case B_COSECH: return divide(1.0, sinh(x), out);
    case B_SECH: return divide(1.0, cosh(x), out);
    case B_COTANH: return divide(1.0, tanh(x), out);
    case B_ASINH: return finite_result(asinh(x), out);
    case B_ACOSH: return finite_result(acosh(x), out);
    case B_ATANH: return finite_result(atanh(x), out);
    case B_ACOSECH: if ((st = divide(1.0, x, &r))) return st; return finite_result(asinh(r), out);
    case B_ASECH: if ((st = divide(1.0, x, &r))) return st; return finite_result(acosh(r), out);
    case B_ACOTANH: if ((st = divide(1.0, x, &r))) return st; return finite_result(atanh(r), out);
    case B_EXP: return finite_result(exp(x), out);
    case B_ANTILOG: return finite_result(pow(x, y), out);
    case B_LN: return finite_result(log(x), out);
    case B_LOG10: return finite_result(log10(x), out);
    case B_LOG: return divide(log(y), log(x), out);
    case B_SQRT: return finite_result(sqrt(x), out);
    case B_NTHROOT:
        if (y == 0.0) return ERR_DIVISION_BY_ZERO;
        if (x < 0 && is_integer(y) && fmod(y, 2.0) != 0.0) return finite_result(-pow(-x, 1.0 / y), out);
        return finite_result(pow(x, 1.0 / y), out);
    case B_GAMMA:
        if (x <= 0 && is_integer(x)) return ERR_GAMMA_INTEGER_BELOW_ZERO;
        st = gsl_sf_gamma_e(x, &g);
        return st == GSL_EOVRFLW ? ERR_GAMMA_OVERFLOW : gsl_result(st, &g, ERR_GAMMA_INTEGER_BELOW_ZERO, ERR_GAMMA_OVERFLOW, out);
    case B_GAMMALN:
        if (x <= 0) return ERR_LOGGAMMA_UNDEFINED;
        return gsl_result(gsl_sf_lngamma_e(x, &g), &g, ERR_LOGGAMMA_UNDEFINED, ERR_EXP_OVERFLOW, out);
    case B_DIGAMMA:
        if (x <= 0 && is_integer(x)) return ERR_DIGAMMA_NEGATIVE_INT;
        st = gsl_sf_psi_e(x, &g);
        if (st == GSL_EOVRFLW) return ERR_DIGAMMA_PARAM_OVERFLOW;
        if (st == GSL_EUNDRFLW) return ERR_DIGAMMA_PARAM_UNDERFLOW;
        return gsl_result(st, &g, ERR_DIGAMMA_NEGATIVE_INT, ERR_DIGAMMA_PARAM_OVERFLOW, out);
    case B_GAMMAP:
    case B_GAMMALOW:
        if (x <= 0 || y < 0) return ERR_GAMMAP_INVALID_ARGUMENTS;
        if ((st = gsl_result(gsl_sf_gamma_inc_P_e(x, y, &g), &g, ERR_GAMMAP_INVALID_ARGUMENTS, ERR_ATOBIG_GAMMA_PAX, &r))) return st;
        if (id == B_GAMMAP) return finite_result(r, out);
        if ((st = builtin(B_GAMMA, a, out))) return st;
        return finite_result(*out * r, out);
    case B_GAMMAQ:
        if (x <= 0 || y < 0) return ERR_GAMMAQ_INVALID_ARGUMENTS;
        return gsl_result(gsl_sf_gamma_inc_Q_e(x, y, &g), &g, ERR_GAMMAQ_INVALID_ARGUMENTS, ERR_ATOBIG_GAMMA_QAX, out);
    case B_GAMMAUP:
        if (x <= 0 || y < 0) return ERR_GAMMAQ_INVALID_ARGUMENTS;
        return gsl_result(gsl_sf_gamma_inc_e(x, y, &g), &g, ERR_GAMMAQ_INVALID_ARGUMENTS, ERR_ATOBIG_GAMMA_QAX, out);
    case B_BETA:
        return gsl_result(gsl_sf_beta_e(x, y, &g), &g, ERR_IBETRA_BAD_X, ERR_INCBETA_BAD_PARAMS, out);
    case B_BETAREG:
    case B_BETAI:
        if (x <= 0 || y <= 0 || a[2] < 0 || a[2] > 1) return ERR_IBETRA_BAD_X;
        if ((st = gsl_result(gsl_sf_beta_inc_e(x, y, a[2], &g), &g, ERR_IBETRA_BAD_X, ERR_INCBETA_BAD_PARAMS, &r))) return st;
        if (id == B_BETAREG) return finite_result(r, out);
        if ((st = builtin(B_BETA, a, out))) return st;
        return finite_result(*out * r, out);
    case B_EI:
        return gsl_result(gsl_sf_expint_Ei_e(x, &g), &g, ERR_INTEGRAL_EI_NEG_ARGUMENT, ERR_INTEGRAL_EI_CANNOT_CALCULATE, out);
    case B_EN:
        if (!is_integer(y) || y < 0 || x < 0 || (x == 0 && y <= 1)) return ERR_INTEGRAL_EN_BAD_ARGS;
        return gsl_result(gsl_sf_expint_En_e((int)y, x, &g), &g, ERR_INTEGRAL_EN_BAD_ARGS, ERR_INTEGRAL_EN_CANNOT_CALCULATE, out);
    case B_SI:
        return gsl_result(gsl_sf_Si_e(x, &g), &g, ERR_INTEGRAL_SI_NO_ACCURACY, ERR_INTEGRAL_SI_NO_ACCURACY, out);
    case B_CI:
        if (x <= 0) return ERR_INTEGRAL_CI_UNDEFINED;
        return gsl_result(gsl_sf_Ci_e(x, &g), &g, ERR_INTEGRAL_CI_UNDEFINED, ERR_INTEGRAL_CI_NO_ACCURACY, out);
    case B_SHI:
        return gsl_result(gsl_sf_Shi_e(x, &g), &g, ERR_EXP_INDEFINITE, ERR_EXP_OVERFLOW, out);
    case B_CHI:
        if (x <= 0) return ERR_INTEGRAL_CHI_UNDEFINED;
        return gsl_result(gsl_sf_Chi_e(x, &g), &g, ERR_INTEGRAL_CHI_UNDEFINED, ERR_EXP_OVERFLOW, out);
    case B_CFRES: return fresnel(1, x, out);
    case B_SFRES: return fresnel(0, x, out);
    case B_CFRES1: return fresnel(1, sqrt(2.0 / M_PI) * x, out);
    case B_SFRES1: return fresnel(0, sqrt(2.0 / M_PI) * x, out);
    case B_CFRES2: if (x < 0) return ERR_EXP_INDEFINITE; return fresnel(1, sqrt(2.0 * x / M_PI), out);
    case B_SFRES2: if (x < 0) return ERR_EXP_INDEFINITE; return fresnel(0, sqrt(2.0 * x / M_PI), out);
    case B_BESSELJ:
        if (is_integer(y) && fabs(y) < 1e6) st = gsl_sf_bessel_Jn_e((int)y, x, &g);
        else st = gsl_sf_bessel_Jnu_e(y, x, &g);
        return gsl_result(st, &g, ERR_EXP_INDEFINITE, ERR_EXP_OVERFLOW, out);
    case B_BESSELY:
        if (is_integer(y) && fabs(y) < 1e6) st = gsl_sf_bessel_Yn_e((int)y, x, &g);
        else st = gsl_sf_bessel_Ynu_e(y, x, &g);
        return gsl_result(st, &g, ERR_EXP_INDEFINITE, ERR_EXP_OVERFLOW, out);
    case B_ABS: return finite_result(fabs(x), out);
    case B_CEIL: return finite_result(ceil(x), out);
    case B_FLOOR: return finite_result(floor(x), out);
    case B_INT: return finite_result(trunc(x), out);
    case B_FRAC: return finite_result(x - trunc(x), out);
    case B_MAX: return finite_result(x > y ? x : y, out);
    case B_MIN: return finite_result(x < y ? x : y, out);
    case B_SGN: return finite_result(x < 0 ? -1.0 : x > 0 ? 1.0 : 0.0, out);
    case B_MOD:
        if (!is_integer(x) || !is_integer(y)) return ERR_INTREMAINDER_NONINTEGRAL;
        if (y == 0.0) return ERR_DIVISION_BY_ZERO;
        return finite_result(fmod(x, y), out);
    case B_ROUND: {
        if (!is_integer(y) || y < 0 || y > 15) return ERR_INVALID_ROUND_PRECISION;
        double s = pow(10.0, y);
        return finite_result(round(x * s) / s, out);
    }
    case B_RAND:
        if (x > y) return ERR_LOWLIMIT_BIGGER_UPLIMIT;
        return finite_result(x + (y - x) * drand48(), out);
    }
    return ERR_UNDEFINED_VAR;
}

static userfunc *find_func(const char *s)
{
    for (int i = 0; i < nfuncs; i++)
        if (strcmp(funcs[i].name, s) == 0) return &funcs[i];
    return NULL;
}

static userconst *find_const(const char *s)
{
    for (int i = 0; i < nconsts; i++)
        if (strcmp(consts[i].name, s) == 0) return &consts[i];
    return NULL;
}

static int call_user(userfunc *f, const double *args, context *cx, double *out)
{
    if (cx->depth >= MAX_DEPTH) return ERR_INFINITE_LOOP;
    context inner = {f->params, args, f->np, cx->depth + 1};
    return eval(f->body, &inner, out);
}

/* f(x) for the one-argument function named in a derivative or an integral. */
typedef struct { int bi; userfunc *uf; context *cx; } unary_fn;

static int resolve_unary(const char *name, context *cx, unary_fn *fn, int unavailable)
{
    fn->cx = cx; fn->uf = NULL;
    fn->bi = find_builtin(name);
    if (fn->bi >= 0) return builtins[fn->bi].nargs == 1 ? ERR_NO_ERROR : unavailable;
    fn->uf = find_func(name);
    if (!fn->uf) return ERR_UNDEFINED_VAR;
    return fn->uf->np == 1 ? ERR_NO_ERROR : unavailable;
}

static int apply(unary_fn *fn, double x, double *out)
{
    if (stop_requested) return ERR_EVALUATOR_ABORTED;
    double a[3] = {x, 0, 0};
    return fn->uf ? call_user(fn->uf, a, fn->cx, out) : builtin(fn->bi, a, out);
}

static int derivative(unary_fn *fn, double x, double *out)
{
    double h = deri_step, f1, f2;
    int st;
    if (h <= 0) return ERR_DERIVATIVE_INVALID_FUNC_INTERVAL;
    if (deri_method == 1) {                      /* central difference */
        if ((st = apply(fn, x + h, &f1)) || (st = apply(fn, x - h, &f2))) return st;
        return finite_result((f1 - f2) / (2 * h), out);
    }
    if (deri_method == 2) {                      /* Lagrange polynomial through 2N+1 points */
        int n = (int)deri_more;
        if (n < 1) return ERR_DERIVATIVE_INVALID_LAGRANGE_N;
        double sum = 0, w = 1;                   /* w = (N!)^2 / ((N-k)! (N+k)!) */
        for (int k = 1; k <= n; k++) {
            w *= (double)(n - k + 1) / (n + k);
            if ((st = apply(fn, x + k * h, &f1)) || (st = apply(fn, x - k * h, &f2))) return st;
            sum += ((k % 2) ? 1.0 : -1.0) * w / k * (f1 - f2);
        }
        return finite_result(sum / h, out);
    }
    /* Ridders: Richardson extrapolation of central differences with a shrinking step */
    enum { NTAB = 10 };
    double t[NTAB][NTAB], best = 0, err = INFINITY;
    for (int i = 0; i < NTAB; i++, h /= 1.4) {
        if ((st = apply(fn, x + h, &f1)) || (st = apply(fn, x - h, &f2))) return st;
        t[0][i] = (f1 - f2) / (2 * h);
        double fac = 1.4 * 1.4;
        for (int j = 1; j <= i; j++, fac *= 1.4 * 1.4) {
            t[j][i] = (t[j - 1][i] * fac - t[j - 1][i - 1]) / (fac - 1);
            double e = fmax(fabs(t[j][i] - t[j - 1][i]), fabs(t[j][i] - t[j - 1][i - 1]));
            if (e <= err) { err = e; best = t[j][i]; }
        }
        if (i > 0 && fabs(t[i][i] - t[i - 1][i - 1]) >= 2 * err) break;
    }
    if (err == INFINITY) best = t[0][0];
    return finite_result(best, out);
}

static int integral(unary_fn *fn, double a, double b, double *out)
{
    double E = inte_accuracy, fa, fb, f, prev = 0, est;
    int M = inte_max, N = inte_more, st;
    int too_many = inte_method == 0 ? ERR_TRAPEZOIDAL_TOOMANY_STEPS
                 : inte_method == 1 ? ERR_SIMPSON_TOOMANY_STEPS : ERR_ROMBERG_TOOMANY_STEPS;
    if (!isfinite(a) || !isfinite(b)) return ERR_INTEGRATION_BAD_LIMITS;
    if (E <= 0) return ERR_INTEGRATION_INVALID_ACCURACY;
    if (inte_method == 2 && (N < 1 || N >= M)) return ERR_INTEGRATION_INVALID_MAXEXTRAPOL;
    if ((st = apply(fn, a, &fa)) || (st = apply(fn, b, &fb))) return st;
    double T = (b - a) * (fa + fb) / 2, Tprev, R[64], Rnew[64];
    long pts = 1;
    R[0] = T;
    for (int k = 1; ; k++, pts *= 2) {
        if (k > M || k >= 60) return too_many;
        double h = (b - a) / pts, sum = 0;
        for (long i = 0; i < pts; i++) {
            if ((st = apply(fn, a + (i + 0.5) * h, &f))) return st;
            sum += f;
        }
        Tprev = T;
        T = T / 2 + h / 2 * sum;
        if (inte_method == 0) est = T;
        else if (inte_method == 1) est = (4 * T - Tprev) / 3;
        else {                                   /* Romberg tableau of order N */
            int order = k < N ? k : N;
            Rnew[0] = T;
            for (int j = 1; j <= order; j++) {
                double p = pow(4.0, j);
                Rnew[j] = (p * Rnew[j - 1] - R[j - 1]) / (p - 1);
            }
            memcpy(R, Rnew, sizeof R);
            est = R[order];
            if (!isfinite(est)) return ERR_POLYNOMIAL_INTERPOLATION;
        }
        if (k >= MIN_REFINEMENTS && fabs(est - prev) <= E * fmax(1.0, fabs(est))) return finite_result(est, out);
        prev = est;
    }
}

static int eval(node *n, context *cx, double *out)
{
    double a[MAX_PARAMS], l, r;
    int st;
    switch (n->kind) {
    case N_NUM: *out = n->num; return ERR_NO_ERROR;
    case N_VAR: {
        for (int i = 0; i < cx->n; i++)
            if (strcmp(cx->names[i], n->name) == 0) { *out = cx->values[i]; return ERR_NO_ERROR; }
        userconst *c = find_const(n->name);
        if (c) {
            if (cx->depth >= MAX_DEPTH) return ERR_INFINITE_LOOP;
            context inner = {NULL, NULL, 0, cx->depth + 1};
            return eval(c->ast, &inner, out);
        }
        int k = find_constant(n->name);
        if (k >= 0) { *out = constants[k].value; return ERR_NO_ERROR; }
        return find_func(n->name) ? ERR_FUNC_REQUIERE_PARENTESIS : ERR_UNDEFINED_VAR;
    }
    case N_NEG:
        if ((st = eval(n->args[0], cx, &l))) return st;
        *out = -l;
        return ERR_NO_ERROR;
    case N_FACT:
        if ((st = eval(n->args[0], cx, &l))) return st;
        if (l < 0 && is_integer(l)) return ERR_FACTORIAL_NEG_INTEGER;
        a[0] = l + 1;
        st = builtin(B_GAMMA, a, out);
        return st == ERR_GAMMA_OVERFLOW || st == ERR_EXP_OVERFLOW ? ERR_FACTORIAL_OVERFLOW : st;
    case N_ADD: case N_SUB: case N_MUL: case N_DIV: case N_POW:
        if ((st = eval(n->args[0], cx, &l)) || (st = eval(n->args[1], cx, &r))) return st;
        switch (n->kind) {
        case N_ADD: return finite_result(l + r, out);
        case N_SUB: return finite_result(l - r, out);
        case N_MUL: return finite_result(l * r, out);
        case N_DIV: return divide(l, r, out);
        default: return finite_result(pow(l, r), out);
        }
    case N_CALLB: case N_CALLU: {
        if (stop_requested) return ERR_EVALUATOR_ABORTED;
        if (n->nargs > MAX_PARAMS) return ERR_ERROR_FUNC_PARAMS;
        for (int i = 0; i < n->nargs; i++)
            if ((st = eval(n->args[i], cx, &a[i]))) return st;
        if (n->kind == N_CALLB) return builtin(n->bi, a, out);
        userfunc *f = find_func(n->name);
        if (!f) return ERR_UNDEFINED_VAR;
        if (f->np != n->nargs) return ERR_ERROR_FUNC_PARAMS;
        return call_user(f, a, cx, out);
    }
    case N_DERIV: case N_INTEG: {
        unary_fn fn;
        int deriv = n->kind == N_DERIV;
        if ((st = resolve_unary(n->name, cx, &fn, deriv ? ERR_DERIFEATURE_UNAVAILABLE : ERR_INTEGRATION_UNAVAILABLE))) return st;
        if ((st = eval(n->args[0], cx, &l))) return st;
        if (deriv) return derivative(&fn, l, out);
        if ((st = eval(n->args[1], cx, &r))) return st;
        return integral(&fn, l, r, out);
    }
    }
    return ERR_EXPR_SYNTAX_ERROR;
}

/* ------------------------------------------------------------------ exports: licence, lists, settings */

int rxSendMagicKey(const char *key) { (void)key; return ERR_NO_SDK_LICENSE; }

int rxGetNumBuiltInFunctions(void) { return NUM_BUILTINS; }

int rxGetNumBuiltInConstants(void) { return NUM_CONSTANTS; }

void rxGetBuiltInFunctions(DUO_FUNC_LIST *info)
{
    for (int i = 0; i < NUM_BUILTINS; i++) {
        info[i].type = builtins[i].type;
        strcpy(info[i].id, builtins[i].id);
        strcpy(info[i].description, builtins[i].key);
    }
}

void rxGetBuiltInConstants(DUO_CONSTANTS_LIST *info)
{
    for (int i = 0; i < NUM_CONSTANTS; i++) {
        info[i].type = 128;
        info[i].value = constants[i].value;
        strcpy(info[i].id, constants[i].id);
        strcpy(info[i].description, constants[i].key);
    }
}

int rxSetAngleMode(int mode) { angle_degrees = mode == 1; return ERR_NO_ERROR; }

int rxSetDerivativeMethod(int method, double step, double more_args)
{
    deri_method = method; deri_step = step; deri_more = more_args;
    return ERR_NO_ERROR;
}

int rxSetIntegrationMethod(int method, double accuracy, int max_iterations, int more_args)
{
    inte_method = method; inte_accuracy = accuracy; inte_max = max_iterations; inte_more = more_args;
    return ERR_NO_ERROR;
}

int rxStopEvaluation(void) { stop_requested = 1; return ERR_NO_ERROR; }

/* ------------------------------------------------------------------ exports: packs */

static pack *find_pack(const char *s)
{
    for (int i = 0; i < npacks; i++)
        if (strcmp(packs[i].name, s) == 0) return &packs[i];
    return NULL;
}

static expression *find_expression(pack *p, const char *id)
{
    for (int i = 0; i < p->n; i++)
        if (strcmp(p->exprs[i].id, id) == 0) return &p->exprs[i];
    return NULL;
}

/* Splits "left=right" into trimmed copies; returns 0 when there is no "=". */
static int split_assignment(const char *text, char **left, char **right)
{
    const char *eq = strchr(text, '=');
    if (!eq) return 0;
    const char *b = text, *e = eq;
    while (*b == ' ') b++;
    while (e > b && e[-1] == ' ') e--;
    *left = strndup(b, e - b);
    for (b = eq + 1; *b == ' '; b++) ;
    *right = strdup(b);
    for (char *t = *right + strlen(*right); t > *right && t[-1] == ' '; ) *--t = 0;
    return 1;
}

int rxDeclarePack(int pack_id, const char *s)
{
    (void)pack_id;
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    if (!*s) return ERR_EMPTY_ID;
    if (find_pack(s)) return ERR_PACKID_EXISTS;
    packs = realloc(packs, (npacks + 1) * sizeof *packs);
    packs[npacks++] = (pack){strdup(s), NULL, 0};
    return ERR_NO_ERROR;
}

static int store_expression(const char *s, const char *text, int add)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    pack *p = find_pack(s);
    if (!p) return ERR_PACKID_INEXISTENT;
    char *id, *body;
    if (!split_assignment(text, &id, &body)) return ERR_EXPR_MISSING_ASSIGNEMENT;
    expression *x = find_expression(p, id);
    int st = !*id ? ERR_EMPTY_ID : !*body ? ERR_EMPTY_EXPRESSION
           : add && x ? ERR_EXPID_EXISTS : !add && !x ? ERR_EXPID_INEXISTENT : ERR_NO_ERROR;
    node *ast = st ? NULL : compile(body, &st);
    free(body);
    if (st) { free(id); return st; }
    if (add) {
        p->exprs = realloc(p->exprs, (p->n + 1) * sizeof *p->exprs);
        p->exprs[p->n++] = (expression){id, ast, 0.0};
    } else {
        free(id);
        free_node(x->ast);
        x->ast = ast;
    }
    return ERR_NO_ERROR;
}

int rxAddExpression(int pack_id, const char *s, const char *expression_text)
{
    (void)pack_id;
    return store_expression(s, expression_text, 1);
}

int rxSetExpression(int pack_id, const char *s, const char *expression_text)
{
    (void)pack_id;
    return store_expression(s, expression_text, 0);
}

static void free_pack(pack *p)
{
    for (int i = 0; i < p->n; i++) { free(p->exprs[i].id); free_node(p->exprs[i].ast); }
    free(p->exprs); free(p->name);
}

int rxDeletePack(int pack_id, const char *s)
{
    (void)pack_id;
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    pack *p = find_pack(s);
    if (!p) return ERR_PACKID_INEXISTENT;
    free_pack(p);
    *p = packs[--npacks];
    return ERR_NO_ERROR;
}

int rxDeleteAllPacks(void)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    while (npacks) free_pack(&packs[--npacks]);
    return ERR_NO_ERROR;
}

int rxGetValue(int pack_id, const char *s, const char *id, double *result)
{
    (void)pack_id;
    pack *p = find_pack(s);
    if (!p) return ERR_PACKID_INEXISTENT;
    expression *x = find_expression(p, id);
    if (!x) return ERR_EXPID_INEXISTENT;
    *result = x->value;
    return ERR_NO_ERROR;
}

/* ------------------------------------------------------------------ exports: evaluation */

typedef void (*callback_fn)(int);
typedef struct { callback_fn callback; expression *x; } job;

static void *worker(void *arg)
{
    job j = *(job *)arg;
    free(arg);
    context cx = {NULL, NULL, 0, 0};
    double v;
    int st = eval(j.x->ast, &cx, &v);
    if (stop_requested) st = ERR_EVALUATOR_ABORTED;
    if (!st) j.x->value = v;
    running = 0;
    j.callback(st);
    return NULL;
}

int rxEvaluateExpression(callback_fn callback, int pack_id, const char *s, const char *id)
{
    (void)pack_id;
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    pack *p = find_pack(s);
    if (!p) return ERR_PACKID_INEXISTENT;
    expression *x = find_expression(p, id);
    if (!x) return ERR_EXPID_INEXISTENT;
    job *j = malloc(sizeof *j);
    *j = (job){callback, x};
    pthread_attr_t attr;
    pthread_t t;
    pthread_attr_init(&attr);
    pthread_attr_setstacksize(&attr, 64 << 20);
    pthread_attr_setdetachstate(&attr, PTHREAD_CREATE_DETACHED);
    stop_requested = 0;
    running = 1;
    if (pthread_create(&t, &attr, worker, j)) { running = 0; free(j); pthread_attr_destroy(&attr); return 1; }
    pthread_attr_destroy(&attr);
    return ERR_NO_ERROR;
}

/* ------------------------------------------------------------------ exports: user functions and constants */

static int is_identifier(const char *s)
{
    if (!isalpha((unsigned char)*s) && *s != '_') return 0;
    while (isalnum((unsigned char)*s) || *s == '_') s++;
    return *s == 0;
}

static int is_number(const char *s)
{
    char *end;
    strtod(s, &end);
    return (isdigit((unsigned char)*s) || *s == '.') && *end == 0;
}

static int check_name(const char *name)
{
    if (!*name) return ERR_EMPTY_ID;
    if (is_number(name)) return ERR_NUMERIC_ID;
    if (!is_identifier(name)) return ERR_INVALID_PROTOTYPE;
    if (strlen(name) > MAX_ID) return ERR_ID_TOO_LONG;
    if (find_builtin(name) >= 0 || find_constant(name) >= 0) return ERR_BUILTIN_ID;
    if (find_func(name) || find_const(name)) return ERR_EXPID_EXISTS;
    return ERR_NO_ERROR;
}

int rxDeclareFunction(const char *text)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    char *left, *body, *params[MAX_PARAMS];
    int np = 0, st = ERR_NO_ERROR;
    if (!split_assignment(text, &left, &body)) return ERR_EXPR_MISSING_ASSIGNEMENT;
    char *open = strchr(left, '('), *close = strrchr(left, ')');
    if (!open || !close || close < open || close[1]) st = ERR_INVALID_PROTOTYPE;
    else {
        *open = *close = 0;
        st = check_name(left);
        for (char *q = open + 1, *comma; !st; q = comma + 1) {
            comma = strchr(q, ',');
            if (comma) *comma = 0;
            while (*q == ' ') q++;
            for (char *t = q + strlen(q); t > q && t[-1] == ' '; ) *--t = 0;
            if (!*q) st = ERR_PARAMETER_EXPECTED;
            else if (np == MAX_PARAMS) st = ERR_TOOMANY_PARAMS;
            else if (!is_identifier(q)) st = is_number(q) ? ERR_NUMERIC_ID : ERR_INVALID_PROTOTYPE;
            else if (find_const(q) || find_constant(q) >= 0) st = ERR_USERFNC_LOCALVAR_EQUAL;
            else params[np++] = q;
            if (!comma) break;
        }
    }
    if (!st && !*body) st = ERR_EMPTY_VALUE;
    node *ast = st ? NULL : compile(body, &st);
    if (!st) {
        funcs = realloc(funcs, (nfuncs + 1) * sizeof *funcs);
        userfunc *f = &funcs[nfuncs++];
        f->name = strdup(left); f->np = np; f->body = ast;
        for (int i = 0; i < np; i++) f->params[i] = strdup(params[i]);
    }
    free(left); free(body);
    return st;
}

int rxDeclareConstant(const char *text)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    char *left, *body;
    if (!split_assignment(text, &left, &body)) return ERR_EXPR_MISSING_ASSIGNEMENT;
    int st = check_name(left);
    if (!st && !*body) st = ERR_EMPTY_VALUE;
    node *ast = st ? NULL : compile(body, &st);
    if (!st) {
        consts = realloc(consts, (nconsts + 1) * sizeof *consts);
        consts[nconsts++] = (userconst){strdup(left), ast};
    }
    free(left); free(body);
    return st;
}

/* Replaces the tree behind *slot with the compiled text. */
static int replace_body(node **slot, const char *text)
{
    int st;
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    if (!slot) return ERR_EXPID_INEXISTENT;
    if (!*text) return ERR_EMPTY_VALUE;
    node *ast = compile(text, &st);
    if (st) return st;
    free_node(*slot);
    *slot = ast;
    return ERR_NO_ERROR;
}

int rxSetFunction(const char *id, const char *body)
{
    userfunc *f = find_func(id);
    return replace_body(f ? &f->body : NULL, body);
}

int rxSetConstantExpression(const char *id, const char *expr)
{
    userconst *c = find_const(id);
    return replace_body(c ? &c->ast : NULL, expr);
}

static void free_func(userfunc *f)
{
    for (int i = 0; i < f->np; i++) free(f->params[i]);
    free(f->name); free_node(f->body);
}

int rxDeleteFunction(const char *id)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    userfunc *f = find_func(id);
    if (!f) return ERR_EXPID_INEXISTENT;
    free_func(f);
    *f = funcs[--nfuncs];
    return ERR_NO_ERROR;
}

int rxDeleteConstant(const char *id)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    userconst *c = find_const(id);
    if (!c) return ERR_EXPID_INEXISTENT;
    free(c->name); free_node(c->ast);
    *c = consts[--nconsts];
    return ERR_NO_ERROR;
}

int rxDeleteAllFunctions(void)
{
    if (running) return ERR_EVALUATOR_THREAD_RUNNING;
    while (nfuncs) free_func(&funcs[--nfuncs]);
    while (nconsts) { nconsts--; free(consts[nconsts].name); free_node(consts[nconsts].ast); }
    return ERR_NO_ERROR;
}
