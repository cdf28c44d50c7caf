/* Stand-in for the Windows "Microsoft Text Driver (*.txt; *.csv)" ODBC driver, so that
 * CapClick's unchanged System.Data.Odbc code runs under Mono + unixODBC on Linux.
 * Supports: SQLDriverConnect(W) with Dbq=<folder> (or DefaultDir; '\' is read as '/');
 * only "SELECT * FROM [file]" (brackets, `` or "" optional; '#' may stand for '.');
 * schema.ini in that folder, a section per file: ColNameHeader, Format=CSVDelimited,
 * CharacterSet (932/ANSI/OEM -> CP932, 65001/UTF-8), ColN=name type [Width n]
 * (Text/Char/Memo -> text, Integer/Short/Long/Byte -> integer, Double/Single/Float/Currency
 * -> double; without ColN the header names are used and every column is text);
 * RFC 4180 CSV with CRLF or LF, empty lines skipped; an empty field is NULL.
 * Read-only, forward-only; SQLGetData converts to WCHAR (UTF-16), CHAR (UTF-8), integers
 * and doubles. Anything else returns SQL_ERROR with a diagnostic record. */
#define _GNU_SOURCE
#include <sql.h>
#include <sqlext.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <dirent.h>
#include <iconv.h>
#include <locale.h>

#define EXPORT __attribute__((visibility("default")))
enum { T_TEXT, T_INT, T_DBL };
typedef struct { char state[6], msg[512]; int has; } Diag;
typedef struct { int kind; Diag d; } Hdr;       /* kind: SQL_HANDLE_ENV/DBC/STMT/DESC */
typedef struct { Hdr h; } Env;
typedef struct { Hdr h; char dbq[4096]; } Dbc;
typedef struct { char name[256]; int type, width; } Col;
typedef struct Stmt {
    Hdr h; Dbc *dbc; Hdr desc[4];
    int ncols, nrows, cur, open, gcol;          /* cur: fetched row, -1 before the first */
    size_t goff;                                 /* SQLGetData progress on column gcol */
    Col *cols; char **cells;                     /* cells[r*ncols+c], UTF-8, NULL = SQL NULL */
} Stmt;

static SQLRETURN err(void *h, const char *st, const char *fmt, const char *a)
{
    Diag *d = &((Hdr *)h)->d;
    snprintf(d->state, sizeof d->state, "%s", st);
    snprintf(d->msg, sizeof d->msg, "[CapClick][Text Driver] ");
    snprintf(d->msg + strlen(d->msg), sizeof d->msg - strlen(d->msg), fmt, a ? a : "");
    d->has = 1;
    return SQL_ERROR;
}
static void *hcheck(SQLHANDLE h, int kind)
{
    if (h && ((Hdr *)h)->kind == kind) { ((Hdr *)h)->d.has = 0; return h; }
    return NULL;
}

/* ---- strings out: UTF-8 inside, UTF-8 or UTF-16 (SQLWCHAR) out ---- */
static size_t utf8_to_16(const char *s, SQLWCHAR *out, size_t max)  /* returns units needed */
{
    const unsigned char *p = (const unsigned char *)s; size_t n = 0;
    while (*p) {
        unsigned c = *p++; int extra = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (extra) c &= 0x3F >> extra;
        while (extra-- && (*p & 0xC0) == 0x80) c = (c << 6) | (*p++ & 0x3F);
        if (c >= 0x10000) {
            c -= 0x10000;
            if (n + 1 < max) { out[n] = 0xD800 | (c >> 10); out[n + 1] = 0xDC00 | (c & 0x3FF); }
            n += 2;
        } else { if (n < max) out[n] = c; n++; }
    }
    return n;
}
static char *utf16_to_8(const SQLWCHAR *w, SQLINTEGER len)
{
    if (!w) return strdup("");
    if (len == SQL_NTS) for (len = 0; w[len]; len++) ;
    char *o = malloc(len * 3 + 1), *q = o;
    for (SQLINTEGER i = 0; i < len; i++) {
        unsigned c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < len) c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c < 0x80) *q++ = c;
        else if (c < 0x800) { *q++ = 0xC0 | c >> 6; *q++ = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { *q++ = 0xE0 | c >> 12; *q++ = 0x80 | ((c >> 6) & 0x3F); *q++ = 0x80 | (c & 0x3F); }
        else { *q++ = 0xF0 | c >> 18; *q++ = 0x80 | ((c >> 12) & 0x3F); *q++ = 0x80 | ((c >> 6) & 0x3F); *q++ = 0x80 | (c & 0x3F); }
    }
    *q = 0;
    return o;
}
static char *in_str(const void *s, SQLINTEGER len, int wide)
{
    if (wide) return utf16_to_8(s, len);
    if (!s) return strdup("");
    return len == SQL_NTS ? strdup(s) : strndup(s, len);
}
/* Copy s into buf (size in bytes if bytes, else in characters); *out gets the full length
 * in the same unit. Returns SQL_SUCCESS_WITH_INFO (01004) if cut. */
static SQLRETURN put_str(void *h, const char *s, void *buf, SQLLEN size, int wide, int bytes,
                         SQLLEN *out)
{
    SQLLEN full, cap;
    if (wide) {
        cap = bytes ? size / 2 : size;
        full = utf8_to_16(s, buf, buf && cap > 0 ? cap - 1 : 0);
        if (buf && cap > 0) ((SQLWCHAR *)buf)[full < cap ? full : cap - 1] = 0;
        if (out) *out = bytes ? full * 2 : full;
    } else {
        cap = size; full = strlen(s);
        if (buf && cap > 0) { size_t n = full < cap ? full : cap - 1; memcpy(buf, s, n); ((char *)buf)[n] = 0; }
        if (out) *out = full;
    }
    if (buf && full >= cap) {
        Diag *d = &((Hdr *)h)->d;
        strcpy(d->state, "01004"); strcpy(d->msg, "[CapClick][Text Driver] String data, right truncated"); d->has = 1;
        return SQL_SUCCESS_WITH_INFO;
    }
    return SQL_SUCCESS;
}

/* ---- handles ---- */
EXPORT SQLRETURN SQL_API SQLAllocHandle(SQLSMALLINT type, SQLHANDLE in, SQLHANDLE *out)
{
    Hdr *h = NULL;
    if (type == SQL_HANDLE_ENV) h = calloc(1, sizeof(Env));
    else if (type == SQL_HANDLE_DBC && hcheck(in, SQL_HANDLE_ENV)) h = calloc(1, sizeof(Dbc));
    else if (type == SQL_HANDLE_STMT && hcheck(in, SQL_HANDLE_DBC)) {
        Stmt *s = calloc(1, sizeof(Stmt));
        s->dbc = in; s->cur = -1;
        for (int i = 0; i < 4; i++) s->desc[i].kind = SQL_HANDLE_DESC;
        h = &s->h;
    } else if (in && type == SQL_HANDLE_DESC) return err(in, "HYC00", "Explicit descriptors are not supported%s", "");
    if (!h) { if (out) *out = SQL_NULL_HANDLE; return SQL_INVALID_HANDLE; }
    h->kind = type; *out = h;
    return SQL_SUCCESS;
}
static void close_cursor(Stmt *s)
{
    if (s->cells) for (long i = 0; i < (long)s->nrows * s->ncols; i++) free(s->cells[i]);
    free(s->cells); free(s->cols);
    s->cells = NULL; s->cols = NULL; s->ncols = s->nrows = s->open = 0; s->cur = -1;
}
static SQLRETURN free_handle(SQLSMALLINT type, SQLHANDLE h)
{
    if (!h || ((Hdr *)h)->kind != type || type == SQL_HANDLE_DESC) return SQL_INVALID_HANDLE;
    if (type == SQL_HANDLE_STMT) close_cursor(h);
    ((Hdr *)h)->kind = 0; free(h);
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLFreeHandle(SQLSMALLINT type, SQLHANDLE h) { return free_handle(type, h); }
EXPORT SQLRETURN SQL_API SQLFreeStmt(SQLHSTMT h, SQLUSMALLINT opt)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (opt == SQL_DROP) return free_handle(SQL_HANDLE_STMT, h);
    if (opt == SQL_CLOSE) close_cursor(s);
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLCloseCursor(SQLHSTMT h)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    close_cursor(s);
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLCancel(SQLHSTMT h) { return hcheck(h, SQL_HANDLE_STMT) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
EXPORT SQLRETURN SQL_API SQLEndTran(SQLSMALLINT t, SQLHANDLE h, SQLSMALLINT c) { return SQL_SUCCESS; }

/* ---- attributes: everything is accepted; reads give the fixed values of a read-only,
 * forward-only driver ---- */
EXPORT SQLRETURN SQL_API SQLSetEnvAttr(SQLHENV h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l)
{ return hcheck(h, SQL_HANDLE_ENV) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
EXPORT SQLRETURN SQL_API SQLGetEnvAttr(SQLHENV h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{
    if (!hcheck(h, SQL_HANDLE_ENV)) return SQL_INVALID_HANDLE;
    if (v) *(SQLINTEGER *)v = a == SQL_ATTR_ODBC_VERSION ? SQL_OV_ODBC3 : 0;
    return SQL_SUCCESS;
}
/* Note: an exported function must never call another exported SQL* name: inside the process
 * that name binds to the driver manager's function (libodbc), not to ours. */
EXPORT SQLRETURN SQL_API SQLSetConnectAttr(SQLHDBC h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l)
{ return hcheck(h, SQL_HANDLE_DBC) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
EXPORT SQLRETURN SQL_API SQLSetConnectAttrW(SQLHDBC h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l)
{ return hcheck(h, SQL_HANDLE_DBC) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
static SQLRETURN get_conn_attr(SQLHDBC h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o, int wide)
{
    Dbc *c = hcheck(h, SQL_HANDLE_DBC);
    if (!c) return SQL_INVALID_HANDLE;
    if (a == SQL_ATTR_CURRENT_CATALOG) {
        SQLLEN n; SQLRETURN r = put_str(c, c->dbq, v, l, wide, 1, &n);
        if (o) *o = n;
        return r;
    }
    SQLULEN val = a == SQL_ATTR_AUTOCOMMIT ? SQL_AUTOCOMMIT_ON : a == SQL_ATTR_ACCESS_MODE ? SQL_MODE_READ_ONLY
                : a == SQL_ATTR_TXN_ISOLATION ? 0 : a == SQL_ATTR_CONNECTION_DEAD ? SQL_CD_FALSE : 0;
    if (v) *(SQLUINTEGER *)v = val;
    if (o) *o = sizeof(SQLUINTEGER);
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLGetConnectAttr(SQLHDBC h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{ return get_conn_attr(h, a, v, l, o, 0); }
EXPORT SQLRETURN SQL_API SQLGetConnectAttrW(SQLHDBC h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{ return get_conn_attr(h, a, v, l, o, 1); }
EXPORT SQLRETURN SQL_API SQLSetStmtAttr(SQLHSTMT h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l)
{ return hcheck(h, SQL_HANDLE_STMT) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
EXPORT SQLRETURN SQL_API SQLSetStmtAttrW(SQLHSTMT h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l)
{ return hcheck(h, SQL_HANDLE_STMT) ? SQL_SUCCESS : SQL_INVALID_HANDLE; }
static SQLRETURN get_stmt_attr(SQLHSTMT h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (a >= SQL_ATTR_APP_ROW_DESC && a <= SQL_ATTR_IMP_PARAM_DESC) {
        if (v) *(SQLPOINTER *)v = &s->desc[a - SQL_ATTR_APP_ROW_DESC];
        if (o) *o = sizeof(SQLPOINTER);
        return SQL_SUCCESS;
    }
    SQLULEN val = a == SQL_ATTR_ROW_ARRAY_SIZE || a == SQL_ROWSET_SIZE ? 1 : a == SQL_ATTR_CONCURRENCY ? SQL_CONCUR_READ_ONLY
                : a == SQL_ATTR_CURSOR_TYPE ? SQL_CURSOR_FORWARD_ONLY : a == SQL_ATTR_ROW_NUMBER ? (SQLULEN)(s->cur + 1) : 0;
    if (v) *(SQLULEN *)v = val;
    if (o) *o = sizeof(SQLULEN);
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLGetStmtAttr(SQLHSTMT h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{ return get_stmt_attr(h, a, v, l, o); }
EXPORT SQLRETURN SQL_API SQLGetStmtAttrW(SQLHSTMT h, SQLINTEGER a, SQLPOINTER v, SQLINTEGER l, SQLINTEGER *o)
{ return get_stmt_attr(h, a, v, l, o); }

/* ---- connect ---- */
static SQLRETURN driver_connect(SQLHDBC h, const void *in, SQLSMALLINT inlen, void *out, SQLSMALLINT outmax,
                                SQLSMALLINT *outlen, int wide)
{
    Dbc *c = hcheck(h, SQL_HANDLE_DBC);
    if (!c) return SQL_INVALID_HANDLE;
    char *cs = in_str(in, inlen, wide), *p = cs, dir[4096] = "";
    while (*p) {                                   /* KEY=value;  or  KEY={value}; */
        while (*p == ';' || *p == ' ') p++;
        char *key = p, *val, *e;
        while (*p && *p != '=' && *p != ';') p++;
        if (*p != '=') continue;
        *p++ = 0;
        if (*p == '{') { val = ++p; e = strchr(p, '}'); } else { val = p; e = strchr(p, ';'); }
        if (!e) e = p + strlen(p);
        p = *e ? e + 1 : e;
        if (*e == '}' && *p == ';') p++;
        *e = 0;
        while (*key == ' ') key++;
        if (!strcasecmp(key, "DBQ") || (!strcasecmp(key, "DefaultDir") && !dir[0]))
            snprintf(dir, sizeof dir, "%s", val);
    }
    free(cs);
    if (!dir[0]) return err(c, "08001", "No Dbq folder in the connection string%s", "");
    for (char *q = dir; *q; q++) if (*q == '\\') *q = '/';
    DIR *d = opendir(dir);
    if (!d) return err(c, "08001", "Dbq folder not found: %s", dir);
    closedir(d);
    snprintf(c->dbq, sizeof c->dbq, "%s", dir);
    if (out || outlen) {
        char *orig = in_str(in, inlen, wide); SQLLEN n;
        SQLRETURN r = put_str(c, orig, out, outmax, wide, 0, &n);
        free(orig);
        if (outlen) *outlen = n;
        if (r != SQL_SUCCESS) return r;
    }
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLDriverConnect(SQLHDBC h, SQLHWND w, SQLCHAR *in, SQLSMALLINT inl, SQLCHAR *out,
                                          SQLSMALLINT outmax, SQLSMALLINT *outl, SQLUSMALLINT comp)
{ return driver_connect(h, in, inl, out, outmax, outl, 0); }
EXPORT SQLRETURN SQL_API SQLDriverConnectW(SQLHDBC h, SQLHWND w, SQLWCHAR *in, SQLSMALLINT inl, SQLWCHAR *out,
                                           SQLSMALLINT outmax, SQLSMALLINT *outl, SQLUSMALLINT comp)
{ return driver_connect(h, in, inl, out, outmax, outl, 1); }
EXPORT SQLRETURN SQL_API SQLDisconnect(SQLHDBC h)
{
    Dbc *c = hcheck(h, SQL_HANDLE_DBC);
    if (!c) return SQL_INVALID_HANDLE;
    c->dbq[0] = 0;
    return SQL_SUCCESS;
}

/* ---- files ---- */
static char *read_file(const char *path, size_t *len)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    size_t cap = 65536, n = 0, k; char *b = malloc(cap);
    while ((k = fread(b + n, 1, cap - n - 1, f)) > 0) { n += k; if (cap - n < 2) b = realloc(b, cap *= 2); }
    fclose(f); b[n] = 0; *len = n;
    return b;
}
static int find_file(const char *dir, const char *name, char *path, size_t size)  /* exact, else any case */
{
    snprintf(path, size, "%s/%s", dir, name);
    FILE *f = fopen(path, "rb");
    if (f) { fclose(f); return 1; }
    DIR *d = opendir(dir); struct dirent *e; int ok = 0;
    while (d && !ok && (e = readdir(d))) if (!strcasecmp(e->d_name, name)) { snprintf(path, size, "%s/%s", dir, e->d_name); ok = 1; }
    if (d) closedir(d);
    return ok;
}
static int valid_utf8(const unsigned char *p)
{
    while (*p) {
        int n = *p < 0x80 ? 0 : (*p & 0xE0) == 0xC0 ? 1 : (*p & 0xF0) == 0xE0 ? 2 : (*p & 0xF8) == 0xF0 ? 3 : -1;
        if (n < 0) return 0;
        for (p++; n--; p++) if ((*p & 0xC0) != 0x80) return 0;
    }
    return 1;
}
static char *to_utf8(char *b, size_t len, const char *cs)   /* frees b; returns UTF-8 text */
{
    if (!strcasecmp(cs, "UTF-8")) return b;
    iconv_t ic = iconv_open("UTF-8", cs);
    if (ic == (iconv_t)-1) ic = iconv_open("UTF-8", "SHIFT_JIS");
    size_t cap = len * 3 + 4; char *o = malloc(cap), *ip = b, *op = o; size_t il = len, ol = cap - 1;
    while (il > 0 && iconv(ic, &ip, &il, &op, &ol) == (size_t)-1) { *op++ = '?'; ol--; ip++; il--; }  /* bad byte */
    iconv_close(ic); *op = 0; free(b);
    return o;
}

/* schema.ini section for file `name`: fills cols (if ColN given), header flag, charset */
static int load_schema(Stmt *s, const char *name, int *header, char *cs, int *custom)
{
    char path[4400]; size_t len; int in = 0, n = 0, fmt_ok = 1;
    *header = 1; strcpy(cs, "CP932"); *custom = 0;
    if (!find_file(s->dbc->dbq, "schema.ini", path, sizeof path)) return 0;
    char *b = read_file(path, &len);
    if (!b) return 0;
    if (!valid_utf8((unsigned char *)b)) b = to_utf8(b, len, "CP932");
    for (char *line = b, *nx; line && *line; line = nx) {
        nx = strpbrk(line, "\r\n");
        if (nx) { *nx++ = 0; while (*nx == '\r' || *nx == '\n') nx++; }
        while (isspace((unsigned char)*line)) line++;
        if (!strncmp(line, "\xEF\xBB\xBF", 3)) line += 3;
        if (*line == '[') { char *e = strchr(line, ']'); if (e) *e = 0; in = !strcasecmp(line + 1, name); continue; }
        char *eq = strchr(line, '=');
        if (!in || !eq || *line == ';') continue;
        char *k = line, *v = eq + 1, *ke = eq;
        while (ke > k && isspace((unsigned char)ke[-1])) ke--;
        *ke = 0;
        while (isspace((unsigned char)*v)) v++;
        for (char *ve = v + strlen(v); ve > v && isspace((unsigned char)ve[-1]); ) *--ve = 0;
        if (!strcasecmp(k, "ColNameHeader")) *header = !strcasecmp(v, "True") || !strcmp(v, "1");
        else if (!strcasecmp(k, "Format")) fmt_ok = !strcasecmp(v, "CSVDelimited");
        else if (!strcasecmp(k, "CharacterSet"))
            strcpy(cs, !strcmp(v, "65001") || !strcasecmp(v, "UTF-8") || !strcasecmp(v, "UTF8") ? "UTF-8" : "CP932");
        else if (!strncasecmp(k, "Col", 3) && isdigit((unsigned char)k[3])) {
            int i = atoi(k + 3);
            if (i < 1 || i > 4096) continue;
            if (i > n) { s->cols = realloc(s->cols, i * sizeof(Col)); memset(s->cols + n, 0, (i - n) * sizeof(Col)); n = i; }
            Col *c = &s->cols[i - 1]; char *t;
            if (*v == '"') { t = strchr(v + 1, '"'); if (t) *t++ = 0; else t = v + strlen(v); v++; }
            else { t = v; while (*t && !isspace((unsigned char)*t)) t++; if (*t) *t++ = 0; }
            snprintf(c->name, sizeof c->name, "%s", v);
            while (isspace((unsigned char)*t)) t++;
            char ty[32] = ""; sscanf(t, "%31s", ty);
            c->type = !strcasecmp(ty, "Integer") || !strcasecmp(ty, "Short") || !strcasecmp(ty, "Long") || !strcasecmp(ty, "Byte") ? T_INT
                    : !strcasecmp(ty, "Double") || !strcasecmp(ty, "Single") || !strcasecmp(ty, "Float") || !strcasecmp(ty, "Currency") ? T_DBL
                    : T_TEXT;
            char *w = strcasestr(t, "Width");
            c->width = w ? atoi(w + 5) : 0;
        }
    }
    free(b);
    for (int i = 0; i < n; i++) if (!s->cols[i].name[0]) snprintf(s->cols[i].name, sizeof s->cols[i].name, "F%d", i + 1);
    s->ncols = n; *custom = n > 0;
    return fmt_ok;
}

/* one CSV record from *pp (UTF-8, NUL-terminated); fields are malloc'd, "" -> NULL */
static int csv_record(char **pp, char ***fields)
{
    char *p = *pp; int n = 0, cap = 16; char **f = malloc(cap * sizeof(char *));
    for (;;) {
        size_t bl = 0, bc = 64; char *buf = malloc(bc);
        if (*p == '"') {
            for (p++; *p; p++) {
                if (*p == '"') { if (p[1] == '"') p++; else { p++; break; } }
                if (bl + 2 > bc) buf = realloc(buf, bc *= 2);
                buf[bl++] = *p;
            }
            while (*p && *p != ',' && *p != '\r' && *p != '\n') p++;   /* junk after closing quote */
        } else
            for (; *p && *p != ',' && *p != '\r' && *p != '\n'; p++) { if (bl + 2 > bc) buf = realloc(buf, bc *= 2); buf[bl++] = *p; }
        buf[bl] = 0;
        if (n == cap) f = realloc(f, (cap *= 2) * sizeof(char *));
        if (bl) f[n++] = buf; else { free(buf); f[n++] = NULL; }
        if (*p != ',') break;
        p++;
    }
    if (*p == '\r') p++;
    if (*p == '\n') p++;
    *pp = p; *fields = f;
    return n;
}

static SQLRETURN run_sql(Stmt *s, const char *sql)
{
    char name[1024]; const char *p = sql; int ok = 1, header, custom;
    close_cursor(s);
#define SKIPWS while (isspace((unsigned char)*p)) p++
    const char *words[] = { "SELECT", "*", "FROM" };
    for (int w = 0; w < 3 && ok; w++) {
        SKIPWS;
        size_t n = strlen(words[w]);
        if (strncasecmp(p, words[w], n) || (w != 1 && isalnum((unsigned char)p[n]))) ok = 0; else p += n;
    }
    SKIPWS;
    if (ok) {
        char close = *p == '[' ? ']' : *p == '`' ? '`' : *p == '"' ? '"' : 0; size_t n = 0;
        if (close) p++;
        while (*p && (close ? *p != close : !isspace((unsigned char)*p) && *p != ';') && n < sizeof name - 1) name[n++] = *p++;
        name[n] = 0;
        if (close) { if (*p == close) p++; else ok = 0; }
        SKIPWS; if (*p == ';') p++; SKIPWS;
        if (*p || !n || strchr(name, '/')) ok = 0;
    }
    if (!ok) return err(s, "42000", "Only SELECT * FROM [file] is supported: %s", sql);
    char path[4400], file[1024];
    snprintf(file, sizeof file, "%s", name);
    if (!find_file(s->dbc->dbq, file, path, sizeof path)) {
        for (char *q = file; *q; q++) if (*q == '#') *q = '.';
        if (!find_file(s->dbc->dbq, file, path, sizeof path)) return err(s, "42S02", "Table not found: %s", name);
    }
    char cs[16];
    if (!load_schema(s, strrchr(path, '/') + 1, &header, cs, &custom)) {
        close_cursor(s);
        return err(s, "HYC00", "Only Format=CSVDelimited is supported (%s)", name);
    }
    size_t len; char *b = read_file(path, &len), *q, **f;
    if (!b) { close_cursor(s); return err(s, "42S02", "Cannot read %s", path); }
    q = b = to_utf8(b, len, cs);
    if (!strncmp(q, "\xEF\xBB\xBF", 3)) q += 3;
    long cap = 0;
    for (int first = 1; *q; first = 0) {
        if (*q == '\r' || *q == '\n') { q++; continue; }              /* empty line */
        int n = csv_record(&q, &f);
        if (first && !custom) {                                      /* names from header or F1..Fn */
            s->ncols = n; s->cols = calloc(n, sizeof(Col));
            for (int i = 0; i < n; i++)
                if (header && f[i]) snprintf(s->cols[i].name, sizeof s->cols[i].name, "%s", f[i]);
                else snprintf(s->cols[i].name, sizeof s->cols[i].name, "F%d", i + 1);
        }
        if (!(first && header)) {
            if ((long)(s->nrows + 1) * s->ncols > cap) s->cells = realloc(s->cells, (cap = cap * 2 + 64 * s->ncols) * sizeof(char *));
            for (int i = 0; i < s->ncols; i++) s->cells[(long)s->nrows * s->ncols + i] = i < n ? f[i] : NULL;
            for (int i = s->ncols; i < n; i++) free(f[i]);
            s->nrows++;
        } else for (int i = 0; i < n; i++) free(f[i]);
        free(f);
    }
    free(b);
    s->open = 1; s->cur = -1;
    return SQL_SUCCESS;
}
static SQLRETURN exec_direct(SQLHSTMT h, const void *sql, SQLINTEGER len, int wide)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    char *q = in_str(sql, len, wide);
    SQLRETURN r = run_sql(s, q);
    free(q);
    return r;
}
EXPORT SQLRETURN SQL_API SQLExecDirect(SQLHSTMT h, SQLCHAR *sql, SQLINTEGER len) { return exec_direct(h, sql, len, 0); }
EXPORT SQLRETURN SQL_API SQLExecDirectW(SQLHSTMT h, SQLWCHAR *sql, SQLINTEGER len) { return exec_direct(h, sql, len, 1); }
/* Prepare reads the table at once (so columns are known); Execute rewinds it. */
EXPORT SQLRETURN SQL_API SQLPrepare(SQLHSTMT h, SQLCHAR *sql, SQLINTEGER len) { return exec_direct(h, sql, len, 0); }
EXPORT SQLRETURN SQL_API SQLPrepareW(SQLHSTMT h, SQLWCHAR *sql, SQLINTEGER len) { return exec_direct(h, sql, len, 1); }
EXPORT SQLRETURN SQL_API SQLExecute(SQLHSTMT h)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (!s->cols && !s->open) return err(s, "HY010", "SQLExecute without SQLPrepare%s", "");
    s->open = 1; s->cur = -1;
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLNumParams(SQLHSTMT h, SQLSMALLINT *n) { if (n) *n = 0; return SQL_SUCCESS; }
EXPORT SQLRETURN SQL_API SQLNumResultCols(SQLHSTMT h, SQLSMALLINT *n)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (n) *n = s->ncols;
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLRowCount(SQLHSTMT h, SQLLEN *n) { if (n) *n = -1; return SQL_SUCCESS; }
EXPORT SQLRETURN SQL_API SQLMoreResults(SQLHSTMT h) { return SQL_NO_DATA; }
EXPORT SQLRETURN SQL_API SQLFetch(SQLHSTMT h)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (!s->open) return err(s, "24000", "Invalid cursor state%s", "");
    s->gcol = -1;
    if (s->cur + 1 >= s->nrows) { s->cur = s->nrows; return SQL_NO_DATA; }
    s->cur++;
    return SQL_SUCCESS;
}

/* ---- column metadata ---- */
static SQLSMALLINT sqltype(Col *c) { return c->type == T_INT ? SQL_INTEGER : c->type == T_DBL ? SQL_DOUBLE : SQL_VARCHAR; }
static SQLULEN colsize(Col *c) { return c->type == T_INT ? 10 : c->type == T_DBL ? 15 : c->width > 0 ? c->width : 255; }
static SQLRETURN describe(SQLHSTMT h, SQLUSMALLINT i, void *name, SQLSMALLINT max, SQLSMALLINT *len, SQLSMALLINT *type,
                          SQLULEN *size, SQLSMALLINT *dec, SQLSMALLINT *nullable, int wide)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (i < 1 || i > s->ncols) return err(s, "07009", "Invalid column number%s", "");
    Col *c = &s->cols[i - 1]; SQLLEN n;
    SQLRETURN r = put_str(s, c->name, name, max, wide, 0, &n);
    if (len) *len = n;
    if (type) *type = sqltype(c);
    if (size) *size = colsize(c);
    if (dec) *dec = 0;
    if (nullable) *nullable = SQL_NULLABLE;
    return r;
}
EXPORT SQLRETURN SQL_API SQLDescribeCol(SQLHSTMT h, SQLUSMALLINT i, SQLCHAR *nm, SQLSMALLINT max, SQLSMALLINT *len,
                                        SQLSMALLINT *t, SQLULEN *sz, SQLSMALLINT *d, SQLSMALLINT *nl)
{ return describe(h, i, nm, max, len, t, sz, d, nl, 0); }
EXPORT SQLRETURN SQL_API SQLDescribeColW(SQLHSTMT h, SQLUSMALLINT i, SQLWCHAR *nm, SQLSMALLINT max, SQLSMALLINT *len,
                                         SQLSMALLINT *t, SQLULEN *sz, SQLSMALLINT *d, SQLSMALLINT *nl)
{ return describe(h, i, nm, max, len, t, sz, d, nl, 1); }
static SQLRETURN col_attr(SQLHSTMT h, SQLUSMALLINT i, SQLUSMALLINT f, SQLPOINTER buf, SQLSMALLINT max, SQLSMALLINT *len,
                          SQLLEN *num, int wide)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (f == SQL_DESC_COUNT || f == SQL_COLUMN_COUNT) { if (num) *num = s->ncols; return SQL_SUCCESS; }
    if (i < 1 || i > s->ncols) return err(s, "07009", "Invalid column number%s", "");
    Col *c = &s->cols[i - 1]; const char *str = NULL; SQLLEN v = 0;
    switch (f) {
    case SQL_DESC_NAME: case SQL_COLUMN_NAME: case SQL_DESC_LABEL: case SQL_DESC_BASE_COLUMN_NAME: str = c->name; break;
    case SQL_DESC_TYPE_NAME: str = c->type == T_INT ? "INTEGER" : c->type == T_DBL ? "DOUBLE" : "VARCHAR"; break;
    case SQL_DESC_TABLE_NAME: case SQL_DESC_BASE_TABLE_NAME: case SQL_DESC_SCHEMA_NAME: case SQL_DESC_CATALOG_NAME:
    case SQL_DESC_LITERAL_PREFIX: case SQL_DESC_LITERAL_SUFFIX: case SQL_DESC_LOCAL_TYPE_NAME: str = ""; break;
    case SQL_DESC_TYPE: case SQL_DESC_CONCISE_TYPE: v = sqltype(c); break;
    case SQL_DESC_LENGTH: case SQL_COLUMN_LENGTH: case SQL_DESC_PRECISION: case SQL_COLUMN_PRECISION:
    case SQL_DESC_DISPLAY_SIZE: v = colsize(c); break;
    case SQL_DESC_OCTET_LENGTH: v = c->type == T_INT ? 4 : c->type == T_DBL ? 8 : (SQLLEN)colsize(c); break;
    case SQL_DESC_NULLABLE: case SQL_COLUMN_NULLABLE: v = SQL_NULLABLE; break;
    case SQL_DESC_SEARCHABLE: v = SQL_PRED_SEARCHABLE; break;
    case SQL_DESC_UNNAMED: v = SQL_NAMED; break;
    case SQL_DESC_UPDATABLE: v = SQL_ATTR_READONLY; break;
    case SQL_DESC_NUM_PREC_RADIX: v = c->type == T_TEXT ? 0 : c->type == T_INT ? 10 : 2; break;
    default: v = 0; break;   /* SCALE, UNSIGNED (must be false, or .NET widens Int32 to Int64), ... */
    }
    if (num) *num = v;
    if (!str) return SQL_SUCCESS;
    SQLLEN n; SQLRETURN r = put_str(s, str, buf, max, wide, 1, &n);
    if (len) *len = n;
    return r;
}
EXPORT SQLRETURN SQL_API SQLColAttribute(SQLHSTMT h, SQLUSMALLINT i, SQLUSMALLINT f, SQLPOINTER b, SQLSMALLINT m,
                                         SQLSMALLINT *l, SQLLEN *n)
{ return col_attr(h, i, f, b, m, l, n, 0); }
EXPORT SQLRETURN SQL_API SQLColAttributeW(SQLHSTMT h, SQLUSMALLINT i, SQLUSMALLINT f, SQLPOINTER b, SQLSMALLINT m,
                                          SQLSMALLINT *l, SQLLEN *n)
{ return col_attr(h, i, f, b, m, l, n, 1); }

/* ---- data ---- */
static locale_t c_locale(void) { static locale_t l; if (!l) l = newlocale(LC_NUMERIC_MASK, "C", (locale_t)0); return l; }
EXPORT SQLRETURN SQL_API SQLGetData(SQLHSTMT h, SQLUSMALLINT i, SQLSMALLINT ct, SQLPOINTER buf, SQLLEN max, SQLLEN *ind)
{
    Stmt *s = hcheck(h, SQL_HANDLE_STMT);
    if (!s) return SQL_INVALID_HANDLE;
    if (!s->open || s->cur < 0 || s->cur >= s->nrows) return err(s, "24000", "No current row%s", "");
    if (i < 1 || i > s->ncols) return err(s, "07009", "Invalid column number%s", "");
    Col *c = &s->cols[i - 1]; const char *v = s->cells[(long)s->cur * s->ncols + i - 1];
    if (s->gcol != i) { s->gcol = i; s->goff = 0; }
    else if (s->goff == (size_t)-1) return SQL_NO_DATA;               /* all of it was read already */
    if (!v) { if (!ind) return err(s, "22002", "Indicator variable required but not supplied%s", ""); *ind = SQL_NULL_DATA; s->goff = -1; return SQL_SUCCESS; }
    if (ct == SQL_C_DEFAULT) ct = c->type == T_INT ? SQL_C_SLONG : c->type == T_DBL ? SQL_C_DOUBLE : SQL_C_CHAR;
    char *end; double d = strtod_l(v, &end, c_locale());
    while (isspace((unsigned char)*end)) end++;
    int isnum = end != v && !*end;
    char tmp[64];
    if (c->type != T_TEXT) {                   /* typed column: value must be a number, else NULL */
        if (!isnum || (c->type == T_INT && (d < -2147483648.0 || d > 2147483647.0 || d != (long long)d))) { if (ind) *ind = SQL_NULL_DATA; s->goff = -1; return SQL_SUCCESS; }
        snprintf(tmp, sizeof tmp, c->type == T_INT ? "%.0f" : "%.15g", d);
        v = tmp;
    }
    if (ct == SQL_C_CHAR || ct == SQL_C_WCHAR) {
        int w = ct == SQL_C_WCHAR; size_t off = s->goff;
        const char *rest = v;
        if (w) {                                /* offset in UTF-16 units */
            SQLWCHAR *all = malloc((strlen(v) * 2 + 2) * sizeof(SQLWCHAR));
            size_t n = utf8_to_16(v, all, strlen(v) * 2 + 1), cap = max > 0 ? (size_t)max / 2 : 0, k = n - off;
            if (ind) *ind = k * 2;
            size_t cp = cap ? (k < cap ? k : cap - 1) : 0;
            if (cap && cp > 0 && cp < k && (all[off + cp - 1] & 0xFC00) == 0xD800) cp--;   /* keep surrogate pairs whole */
            if (cap) { memcpy(buf, all + off, cp * 2); ((SQLWCHAR *)buf)[cp] = 0; }
            free(all);
            if (cp < k) { s->goff = off + cp; err(s, "01004", "String data, right truncated%s", ""); return SQL_SUCCESS_WITH_INFO; }
        } else {
            rest = v + off; size_t k = strlen(rest), cp = max > 0 ? (k < (size_t)max ? k : (size_t)max - 1) : 0;
            if (ind) *ind = k;
            if (max > 0) { memcpy(buf, rest, cp); ((char *)buf)[cp] = 0; }
            if (cp < k) { s->goff = off + cp; err(s, "01004", "String data, right truncated%s", ""); return SQL_SUCCESS_WITH_INFO; }
        }
        s->goff = -1;
        return SQL_SUCCESS;
    }
    if (!isnum) return err(s, "22018", "Invalid character value for cast specification: %s", v);
    s->goff = -1;
    switch (ct) {
    case SQL_C_SLONG: case SQL_C_LONG: case SQL_C_ULONG: *(SQLINTEGER *)buf = (SQLINTEGER)d; if (ind) *ind = 4; break;
    case SQL_C_SSHORT: case SQL_C_SHORT: case SQL_C_USHORT: *(SQLSMALLINT *)buf = (SQLSMALLINT)d; if (ind) *ind = 2; break;
    case SQL_C_STINYINT: case SQL_C_TINYINT: case SQL_C_UTINYINT: case SQL_C_BIT: *(SQLSCHAR *)buf = (SQLSCHAR)d; if (ind) *ind = 1; break;
    case SQL_C_SBIGINT: case SQL_C_UBIGINT: *(SQLBIGINT *)buf = (SQLBIGINT)d; if (ind) *ind = 8; break;
    case SQL_C_DOUBLE: *(SQLDOUBLE *)buf = d; if (ind) *ind = 8; break;
    case SQL_C_FLOAT: *(SQLREAL *)buf = (SQLREAL)d; if (ind) *ind = 4; break;
    default: s->goff = 0; return err(s, "HYC00", "Unsupported C type for SQLGetData%s", "");
    }
    return SQL_SUCCESS;
}

/* ---- info and diagnostics ---- */
static SQLRETURN get_info(SQLHDBC h, SQLUSMALLINT t, SQLPOINTER v, SQLSMALLINT max, SQLSMALLINT *len, int wide)
{
    Dbc *c = hcheck(h, SQL_HANDLE_DBC);
    if (!c) return SQL_INVALID_HANDLE;
    const char *str = NULL; SQLUINTEGER u = 0; int small = 0;
    switch (t) {
    case SQL_DRIVER_NAME: str = "libcapclick_textodbc.so"; break;
    case SQL_DRIVER_VER: case SQL_DBMS_VER: str = "01.00.0000"; break;
    case SQL_DRIVER_ODBC_VER: case SQL_ODBC_VER: str = "03.00"; break;
    case SQL_DBMS_NAME: str = "TEXT"; break;
    case SQL_DATA_SOURCE_NAME: case SQL_SERVER_NAME: case SQL_USER_NAME: case SQL_SCHEMA_TERM: case SQL_PROCEDURE_TERM: str = ""; break;
    case SQL_DATABASE_NAME: str = c->dbq; break;
    case SQL_CATALOG_TERM: str = "Directory"; break;
    case SQL_TABLE_TERM: str = "Table"; break;
    case SQL_IDENTIFIER_QUOTE_CHAR: str = "`"; break;
    case SQL_CATALOG_NAME_SEPARATOR: str = "."; break;
    case SQL_SEARCH_PATTERN_ESCAPE: str = "\\"; break;
    case SQL_DATA_SOURCE_READ_ONLY: str = "Y"; break;
    case SQL_CATALOG_NAME: case SQL_COLUMN_ALIAS: case SQL_MULT_RESULT_SETS: case SQL_MULTIPLE_ACTIVE_TXN:
    case SQL_NEED_LONG_DATA_LEN: case SQL_ACCESSIBLE_TABLES: case SQL_ACCESSIBLE_PROCEDURES:
    case SQL_PROCEDURES: case SQL_OUTER_JOINS: case SQL_ORDER_BY_COLUMNS_IN_SELECT: case SQL_EXPRESSIONS_IN_ORDERBY:
    case SQL_LIKE_ESCAPE_CLAUSE: case SQL_ROW_UPDATES: case SQL_DESCRIBE_PARAMETER: case SQL_INTEGRITY: str = "N"; break;
    case SQL_SPECIAL_CHARACTERS: case SQL_KEYWORDS: str = ""; break;
    case SQL_GETDATA_EXTENSIONS: u = SQL_GD_ANY_COLUMN | SQL_GD_ANY_ORDER; break;
    case SQL_TXN_CAPABLE: small = 1; u = SQL_TC_NONE; break;
    case SQL_CURSOR_COMMIT_BEHAVIOR: case SQL_CURSOR_ROLLBACK_BEHAVIOR: small = 1; u = SQL_CB_PRESERVE; break;
    case SQL_IDENTIFIER_CASE: case SQL_QUOTED_IDENTIFIER_CASE: small = 1; u = SQL_IC_MIXED; break;
    case SQL_CONCAT_NULL_BEHAVIOR: case SQL_NULL_COLLATION: case SQL_CORRELATION_NAME: case SQL_GROUP_BY:
    case SQL_NON_NULLABLE_COLUMNS: case SQL_FILE_USAGE:
    case SQL_MAX_CONCURRENT_ACTIVITIES: case SQL_MAX_DRIVER_CONNECTIONS: case SQL_ACTIVE_ENVIRONMENTS:
    case SQL_MAX_COLUMN_NAME_LEN: case SQL_MAX_TABLE_NAME_LEN: case SQL_MAX_CATALOG_NAME_LEN:
    case SQL_MAX_SCHEMA_NAME_LEN: case SQL_MAX_CURSOR_NAME_LEN: case SQL_MAX_COLUMNS_IN_SELECT:
    case SQL_MAX_COLUMNS_IN_TABLE: case SQL_MAX_IDENTIFIER_LEN: case SQL_CATALOG_LOCATION: small = 1; u = 0; break;
    case SQL_ODBC_INTERFACE_CONFORMANCE: u = SQL_OIC_CORE; break;
    case SQL_SQL_CONFORMANCE: u = SQL_SC_SQL92_ENTRY; break;
    case SQL_ODBC_API_CONFORMANCE: small = 1; u = SQL_OAC_LEVEL1; break;
    case SQL_ODBC_SQL_CONFORMANCE: small = 1; u = SQL_OSC_MINIMUM; break;
    case SQL_SCROLL_OPTIONS: u = SQL_SO_FORWARD_ONLY; break;
    case SQL_TXN_ISOLATION_OPTION: case SQL_DEFAULT_TXN_ISOLATION: case SQL_ASYNC_MODE: case SQL_CATALOG_USAGE:
    case SQL_SCHEMA_USAGE: case SQL_BOOKMARK_PERSISTENCE: case SQL_MAX_ASYNC_CONCURRENT_STATEMENTS: u = 0; break;
    case SQL_SQL92_RELATIONAL_JOIN_OPERATORS: case SQL_OJ_CAPABILITIES: u = 0; break;
    default: return err(c, "HY096", "Information type out of range%s", "");
    }
    if (str) { SQLLEN n; SQLRETURN r = put_str(c, str, v, max, wide, 1, &n); if (len) *len = n; return r; }
    if (small) { if (v) *(SQLUSMALLINT *)v = u; if (len) *len = 2; }
    else { if (v) *(SQLUINTEGER *)v = u; if (len) *len = 4; }
    return SQL_SUCCESS;
}
EXPORT SQLRETURN SQL_API SQLGetInfo(SQLHDBC h, SQLUSMALLINT t, SQLPOINTER v, SQLSMALLINT m, SQLSMALLINT *l)
{ return get_info(h, t, v, m, l, 0); }
EXPORT SQLRETURN SQL_API SQLGetInfoW(SQLHDBC h, SQLUSMALLINT t, SQLPOINTER v, SQLSMALLINT m, SQLSMALLINT *l)
{ return get_info(h, t, v, m, l, 1); }

static Diag *diag_of(SQLSMALLINT type, SQLHANDLE h)
{
    return h && ((Hdr *)h)->kind == type ? &((Hdr *)h)->d : NULL;
}
static SQLRETURN diag_rec(SQLSMALLINT type, SQLHANDLE h, SQLSMALLINT rec, void *state, SQLINTEGER *native,
                          void *msg, SQLSMALLINT max, SQLSMALLINT *len, int wide)
{
    Diag *d = diag_of(type, h);
    if (!d) return SQL_INVALID_HANDLE;
    if (rec != 1 || !d->has) return SQL_NO_DATA;
    if (state) put_str(h, d->state, state, 6, wide, 0, NULL);
    if (native) *native = 0;
    Diag keep = *d; SQLLEN n;
    SQLRETURN r = put_str(h, keep.msg, msg, max, wide, 0, &n);
    *d = keep;                                     /* a cut message must not replace the record */
    if (len) *len = n;
    return r;
}
EXPORT SQLRETURN SQL_API SQLGetDiagRec(SQLSMALLINT t, SQLHANDLE h, SQLSMALLINT r, SQLCHAR *st, SQLINTEGER *nat,
                                       SQLCHAR *m, SQLSMALLINT max, SQLSMALLINT *l)
{ return diag_rec(t, h, r, st, nat, m, max, l, 0); }
EXPORT SQLRETURN SQL_API SQLGetDiagRecW(SQLSMALLINT t, SQLHANDLE h, SQLSMALLINT r, SQLWCHAR *st, SQLINTEGER *nat,
                                        SQLWCHAR *m, SQLSMALLINT max, SQLSMALLINT *l)
{ return diag_rec(t, h, r, st, nat, m, max, l, 1); }
static SQLRETURN diag_field(SQLSMALLINT type, SQLHANDLE h, SQLSMALLINT rec, SQLSMALLINT id, SQLPOINTER v,
                            SQLSMALLINT max, SQLSMALLINT *len, int wide)
{
    Diag *d = diag_of(type, h);
    if (!d) return SQL_INVALID_HANDLE;
    if (id == SQL_DIAG_NUMBER) { if (v) *(SQLINTEGER *)v = d->has; return SQL_SUCCESS; }
    if (id == SQL_DIAG_RETURNCODE) { if (v) *(SQLRETURN *)v = d->has ? SQL_ERROR : SQL_SUCCESS; return SQL_SUCCESS; }
    if (id == SQL_DIAG_ROW_COUNT || id == SQL_DIAG_CURSOR_ROW_COUNT) { if (v) *(SQLLEN *)v = 0; return SQL_SUCCESS; }
    if (id == SQL_DIAG_DYNAMIC_FUNCTION_CODE) { if (v) *(SQLINTEGER *)v = 0; return SQL_SUCCESS; }
    if (id == SQL_DIAG_DYNAMIC_FUNCTION) { SQLLEN n; put_str(h, "", v, max, wide, 1, &n); if (len) *len = n; return SQL_SUCCESS; }
    if (rec != 1 || !d->has) return SQL_NO_DATA;
    const char *str = id == SQL_DIAG_SQLSTATE ? d->state : id == SQL_DIAG_MESSAGE_TEXT ? d->msg
                    : id == SQL_DIAG_CLASS_ORIGIN || id == SQL_DIAG_SUBCLASS_ORIGIN ? "ODBC 3.0"
                    : id == SQL_DIAG_CONNECTION_NAME || id == SQL_DIAG_SERVER_NAME ? "" : NULL;
    if (id == SQL_DIAG_NATIVE) { if (v) *(SQLINTEGER *)v = 0; return SQL_SUCCESS; }
    if (id == SQL_DIAG_ROW_NUMBER || id == SQL_DIAG_COLUMN_NUMBER) { if (v) *(SQLLEN *)v = -1; return SQL_SUCCESS; }
    if (!str) return SQL_ERROR;
    Diag keep = *d; SQLLEN n;
    SQLRETURN r = put_str(h, str, v, max, wide, 1, &n);
    *d = keep;
    if (len) *len = n;
    return r;
}
EXPORT SQLRETURN SQL_API SQLGetDiagField(SQLSMALLINT t, SQLHANDLE h, SQLSMALLINT r, SQLSMALLINT id, SQLPOINTER v,
                                         SQLSMALLINT m, SQLSMALLINT *l)
{ return diag_field(t, h, r, id, v, m, l, 0); }
EXPORT SQLRETURN SQL_API SQLGetDiagFieldW(SQLSMALLINT t, SQLHANDLE h, SQLSMALLINT r, SQLSMALLINT id, SQLPOINTER v,
                                          SQLSMALLINT m, SQLSMALLINT *l)
{ return diag_field(t, h, r, id, v, m, l, 1); }
