/*
 * Stand-in for the Microsoft Access ODBC driver (a Windows host engine that can't be had here).
 * Registered with unixODBC as "Microsoft Access Driver (*.mdb)"; an .mdb file is an SQLite
 * database. Every call goes on to Debian's SQLite ODBC driver (linked in, so the driver manager
 * finds the untouched functions there); only what Access does and that driver doesn't is done here:
 *  - SQLDriverConnect opens the file named by DBQ= (backslashes read as /), and only when it is a
 *    database: it never creates one, and refuses a file of another kind;
 *  - SQLExecDirect and SQLPrepare turn Access date literals #M/D/YYYY H:MM:SS [AM|PM]# into
 *    'YYYY-MM-DD HH:MM:SS.000', the form the SQLite driver writes a bound timestamp in.
 */
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sql.h>
#include <sqlext.h>

static void *sqlite_sym(const char *name)
{
    static void *lib;
    if (!lib)
        lib = dlopen("libsqlite3odbc.so", RTLD_NOW | RTLD_LOCAL);
    return lib ? dlsym(lib, name) : NULL;
}

static const char *connection_string_value(const char *s, const char *key, size_t *len)
{
    size_t klen = strlen(key);
    for (const char *p = s; *p; ) {
        if (strncasecmp(p, key, klen) == 0 && p[klen] == '=') {
            const char *v = p + klen + 1, *end = strchr(v, ';');
            *len = end ? (size_t)(end - v) : strlen(v);
            return v;
        }
        p = strchr(p, ';');
        if (!p)
            break;
        p++;
    }
    return NULL;
}

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC dbc, SQLHWND hwnd, SQLCHAR *in, SQLSMALLINT inlen,
                                   SQLCHAR *out, SQLSMALLINT outmax, SQLSMALLINT *outlen,
                                   SQLUSMALLINT completion)
{
    SQLRETURN (SQL_API *next)(SQLHDBC, SQLHWND, SQLCHAR *, SQLSMALLINT, SQLCHAR *, SQLSMALLINT,
                              SQLSMALLINT *, SQLUSMALLINT) = sqlite_sym("SQLDriverConnect");
    size_t n = inlen == SQL_NTS ? strlen((char *)in) : (size_t)inlen, len = 0;
    char *given = strndup((char *)in, n);
    const char *dbq = connection_string_value(given, "DBQ", &len);
    char *path = strndup(dbq ? dbq : "", len), *conn = malloc(len + 32), header[16] = "";
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    FILE *file = fopen(path, "rb");
    if (file) {
        fread(header, 1, sizeof header, file);
        fclose(file);
    }
    sprintf(conn, "Database=%s;NoCreat=1;", path);
    SQLRETURN rc = memcmp(header, "SQLite format 3", sizeof header) != 0 ? SQL_ERROR
        : next(dbc, hwnd, (SQLCHAR *)conn, SQL_NTS, out, outmax, outlen, SQL_DRIVER_NOPROMPT);
    free(conn);
    free(path);
    free(given);
    return rc;
}

/* Reads one Access date literal at s (just past '#'); on success writes the SQLite text to out. */
static int date_literal(const char *s, size_t n, char *out)
{
    int mo = 0, d = 0, y = 0, h = 0, mi = 0, sec = 0, used = 0;
    char ampm[3] = "";
    char buf[64];
    if (n >= sizeof buf)
        return 0;
    memcpy(buf, s, n);
    buf[n] = 0;
    if (sscanf(buf, " %d/%d/%d %n", &mo, &d, &y, &used) < 3)
        return 0;
    if (buf[used] && sscanf(buf + used, "%d:%d:%d %2s", &h, &mi, &sec, ampm) < 2)
        return 0;
    if (strcasecmp(ampm, "PM") == 0 && h < 12)
        h += 12;
    else if (strcasecmp(ampm, "AM") == 0 && h == 12)
        h = 0;
    sprintf(out, "'%04d-%02d-%02d %02d:%02d:%02d.000'", y, mo, d, h, mi, sec);
    return 1;
}

static char *rewrite_dates(const char *sql, size_t n)
{
    char *out = malloc(n * 2 + 32), *o = out;
    int quoted = 0;
    for (size_t i = 0; i < n; i++) {
        const char *end;
        if (sql[i] == '\'')
            quoted = !quoted;
        if (!quoted && sql[i] == '#' && (end = memchr(sql + i + 1, '#', n - i - 1)) &&
            date_literal(sql + i + 1, (size_t)(end - sql - i - 1), o)) {
            o += strlen(o);
            i = (size_t)(end - sql);
            continue;
        }
        *o++ = sql[i];
    }
    *o = 0;
    return out;
}

static SQLRETURN pass_sql(const char *name, SQLHSTMT stmt, SQLCHAR *sql, SQLINTEGER len)
{
    SQLRETURN (SQL_API *next)(SQLHSTMT, SQLCHAR *, SQLINTEGER) = sqlite_sym(name);
    char *text = rewrite_dates((char *)sql, len == SQL_NTS ? strlen((char *)sql) : (size_t)len);
    SQLRETURN rc = next(stmt, (SQLCHAR *)text, SQL_NTS);
    free(text);
    return rc;
}

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT stmt, SQLCHAR *sql, SQLINTEGER len)
{
    return pass_sql("SQLExecDirect", stmt, sql, len);
}

SQLRETURN SQL_API SQLPrepare(SQLHSTMT stmt, SQLCHAR *sql, SQLINTEGER len)
{
    return pass_sql("SQLPrepare", stmt, sql, len);
}
