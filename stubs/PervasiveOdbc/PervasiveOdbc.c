/*
 * Stands in for the Pervasive ODBC driver of the accounting package the data importer (002) reads:
 * an ODBC driver for unixODBC that takes the package's SQL (SELECT TOP n ..., CONVERT(value,
 * SQL_CHAR, n)) and runs it on an SQLite database by handing every call on to the SQLite ODBC
 * driver (libsqliteodbc). Only the statement text is changed: TOP n becomes LIMIT n at the end,
 * CONVERT(value, SQL_CHAR, n) becomes the value as text cut to n characters.
 * Register it in odbcinst.ini under a name starting with "Pervasive" (the wizard lists only such
 * data sources) and give its data source the SQLite file as Database.
 */
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define SQLITE_DRIVER "/usr/lib/x86_64-linux-gnu/odbc/libsqlite3odbc.so"
#define SQL_NTS (-3)

/* Every other entry point jumps straight to the SQLite driver's, its arguments untouched. */
#define FORWARD(name) \
    __attribute__((visibility("hidden"))) void *real_##name; \
    __asm__(".globl " #name "\n.type " #name ",@function\n" #name ":\n\tjmp *real_" #name "(%rip)\n");

FORWARD(ODBCINSTGetProperties)
FORWARD(SQLAllocConnect)
FORWARD(SQLAllocEnv)
FORWARD(SQLAllocHandle)
FORWARD(SQLAllocStmt)
FORWARD(SQLBindCol)
FORWARD(SQLBindParam)
FORWARD(SQLBindParameter)
FORWARD(SQLBrowseConnect)
FORWARD(SQLBulkOperations)
FORWARD(SQLCancel)
FORWARD(SQLCloseCursor)
FORWARD(SQLColAttribute)
FORWARD(SQLColAttributes)
FORWARD(SQLColumnPrivileges)
FORWARD(SQLColumns)
FORWARD(SQLConnect)
FORWARD(SQLCopyDesc)
FORWARD(SQLDataSources)
FORWARD(SQLDescribeCol)
FORWARD(SQLDescribeParam)
FORWARD(SQLDisconnect)
FORWARD(SQLDriverConnect)
FORWARD(SQLDrivers)
FORWARD(SQLEndTran)
FORWARD(SQLError)
FORWARD(SQLExecute)
FORWARD(SQLExtendedFetch)
FORWARD(SQLFetch)
FORWARD(SQLFetchScroll)
FORWARD(SQLForeignKeys)
FORWARD(SQLFreeConnect)
FORWARD(SQLFreeEnv)
FORWARD(SQLFreeHandle)
FORWARD(SQLFreeStmt)
FORWARD(SQLGetConnectAttr)
FORWARD(SQLGetConnectOption)
FORWARD(SQLGetCursorName)
FORWARD(SQLGetData)
FORWARD(SQLGetDescField)
FORWARD(SQLGetDescRec)
FORWARD(SQLGetDiagField)
FORWARD(SQLGetDiagRec)
FORWARD(SQLGetEnvAttr)
FORWARD(SQLGetFunctions)
FORWARD(SQLGetInfo)
FORWARD(SQLGetStmtAttr)
FORWARD(SQLGetStmtOption)
FORWARD(SQLGetTypeInfo)
FORWARD(SQLMoreResults)
FORWARD(SQLNativeSql)
FORWARD(SQLNumParams)
FORWARD(SQLNumResultCols)
FORWARD(SQLParamData)
FORWARD(SQLParamOptions)
FORWARD(SQLPrimaryKeys)
FORWARD(SQLProcedureColumns)
FORWARD(SQLProcedures)
FORWARD(SQLPutData)
FORWARD(SQLRowCount)
FORWARD(SQLSetConnectAttr)
FORWARD(SQLSetConnectOption)
FORWARD(SQLSetCursorName)
FORWARD(SQLSetDescField)
FORWARD(SQLSetDescRec)
FORWARD(SQLSetEnvAttr)
FORWARD(SQLSetParam)
FORWARD(SQLSetPos)
FORWARD(SQLSetScrollOptions)
FORWARD(SQLSetStmtAttr)
FORWARD(SQLSetStmtOption)
FORWARD(SQLSpecialColumns)
FORWARD(SQLStatistics)
FORWARD(SQLTablePrivileges)
FORWARD(SQLTables)
FORWARD(SQLTransact)
__attribute__((visibility("hidden"))) void *real_SQLPrepare;
__attribute__((visibility("hidden"))) void *real_SQLExecDirect;

__attribute__((constructor)) static void load_driver(void)
{
    const char *path = getenv("PERVASIVE_ODBC_SQLITE_DRIVER");
    void *driver = dlopen(path ? path : SQLITE_DRIVER, RTLD_NOW | RTLD_LOCAL);
    if (!driver) driver = dlopen("libsqlite3odbc.so", RTLD_NOW | RTLD_LOCAL);
    if (!driver) { fprintf(stderr, "PervasiveOdbc: %s\n", dlerror()); return; }
    real_ODBCINSTGetProperties = dlsym(driver, "ODBCINSTGetProperties");
    real_SQLAllocConnect = dlsym(driver, "SQLAllocConnect");
    real_SQLAllocEnv = dlsym(driver, "SQLAllocEnv");
    real_SQLAllocHandle = dlsym(driver, "SQLAllocHandle");
    real_SQLAllocStmt = dlsym(driver, "SQLAllocStmt");
    real_SQLBindCol = dlsym(driver, "SQLBindCol");
    real_SQLBindParam = dlsym(driver, "SQLBindParam");
    real_SQLBindParameter = dlsym(driver, "SQLBindParameter");
    real_SQLBrowseConnect = dlsym(driver, "SQLBrowseConnect");
    real_SQLBulkOperations = dlsym(driver, "SQLBulkOperations");
    real_SQLCancel = dlsym(driver, "SQLCancel");
    real_SQLCloseCursor = dlsym(driver, "SQLCloseCursor");
    real_SQLColAttribute = dlsym(driver, "SQLColAttribute");
    real_SQLColAttributes = dlsym(driver, "SQLColAttributes");
    real_SQLColumnPrivileges = dlsym(driver, "SQLColumnPrivileges");
    real_SQLColumns = dlsym(driver, "SQLColumns");
    real_SQLConnect = dlsym(driver, "SQLConnect");
    real_SQLCopyDesc = dlsym(driver, "SQLCopyDesc");
    real_SQLDataSources = dlsym(driver, "SQLDataSources");
    real_SQLDescribeCol = dlsym(driver, "SQLDescribeCol");
    real_SQLDescribeParam = dlsym(driver, "SQLDescribeParam");
    real_SQLDisconnect = dlsym(driver, "SQLDisconnect");
    real_SQLDriverConnect = dlsym(driver, "SQLDriverConnect");
    real_SQLDrivers = dlsym(driver, "SQLDrivers");
    real_SQLEndTran = dlsym(driver, "SQLEndTran");
    real_SQLError = dlsym(driver, "SQLError");
    real_SQLExecute = dlsym(driver, "SQLExecute");
    real_SQLExtendedFetch = dlsym(driver, "SQLExtendedFetch");
    real_SQLFetch = dlsym(driver, "SQLFetch");
    real_SQLFetchScroll = dlsym(driver, "SQLFetchScroll");
    real_SQLForeignKeys = dlsym(driver, "SQLForeignKeys");
    real_SQLFreeConnect = dlsym(driver, "SQLFreeConnect");
    real_SQLFreeEnv = dlsym(driver, "SQLFreeEnv");
    real_SQLFreeHandle = dlsym(driver, "SQLFreeHandle");
    real_SQLFreeStmt = dlsym(driver, "SQLFreeStmt");
    real_SQLGetConnectAttr = dlsym(driver, "SQLGetConnectAttr");
    real_SQLGetConnectOption = dlsym(driver, "SQLGetConnectOption");
    real_SQLGetCursorName = dlsym(driver, "SQLGetCursorName");
    real_SQLGetData = dlsym(driver, "SQLGetData");
    real_SQLGetDescField = dlsym(driver, "SQLGetDescField");
    real_SQLGetDescRec = dlsym(driver, "SQLGetDescRec");
    real_SQLGetDiagField = dlsym(driver, "SQLGetDiagField");
    real_SQLGetDiagRec = dlsym(driver, "SQLGetDiagRec");
    real_SQLGetEnvAttr = dlsym(driver, "SQLGetEnvAttr");
    real_SQLGetFunctions = dlsym(driver, "SQLGetFunctions");
    real_SQLGetInfo = dlsym(driver, "SQLGetInfo");
    real_SQLGetStmtAttr = dlsym(driver, "SQLGetStmtAttr");
    real_SQLGetStmtOption = dlsym(driver, "SQLGetStmtOption");
    real_SQLGetTypeInfo = dlsym(driver, "SQLGetTypeInfo");
    real_SQLMoreResults = dlsym(driver, "SQLMoreResults");
    real_SQLNativeSql = dlsym(driver, "SQLNativeSql");
    real_SQLNumParams = dlsym(driver, "SQLNumParams");
    real_SQLNumResultCols = dlsym(driver, "SQLNumResultCols");
    real_SQLParamData = dlsym(driver, "SQLParamData");
    real_SQLParamOptions = dlsym(driver, "SQLParamOptions");
    real_SQLPrimaryKeys = dlsym(driver, "SQLPrimaryKeys");
    real_SQLProcedureColumns = dlsym(driver, "SQLProcedureColumns");
    real_SQLProcedures = dlsym(driver, "SQLProcedures");
    real_SQLPutData = dlsym(driver, "SQLPutData");
    real_SQLRowCount = dlsym(driver, "SQLRowCount");
    real_SQLSetConnectAttr = dlsym(driver, "SQLSetConnectAttr");
    real_SQLSetConnectOption = dlsym(driver, "SQLSetConnectOption");
    real_SQLSetCursorName = dlsym(driver, "SQLSetCursorName");
    real_SQLSetDescField = dlsym(driver, "SQLSetDescField");
    real_SQLSetDescRec = dlsym(driver, "SQLSetDescRec");
    real_SQLSetEnvAttr = dlsym(driver, "SQLSetEnvAttr");
    real_SQLSetParam = dlsym(driver, "SQLSetParam");
    real_SQLSetPos = dlsym(driver, "SQLSetPos");
    real_SQLSetScrollOptions = dlsym(driver, "SQLSetScrollOptions");
    real_SQLSetStmtAttr = dlsym(driver, "SQLSetStmtAttr");
    real_SQLSetStmtOption = dlsym(driver, "SQLSetStmtOption");
    real_SQLSpecialColumns = dlsym(driver, "SQLSpecialColumns");
    real_SQLStatistics = dlsym(driver, "SQLStatistics");
    real_SQLTablePrivileges = dlsym(driver, "SQLTablePrivileges");
    real_SQLTables = dlsym(driver, "SQLTables");
    real_SQLTransact = dlsym(driver, "SQLTransact");
    real_SQLPrepare = dlsym(driver, "SQLPrepare");
    real_SQLExecDirect = dlsym(driver, "SQLExecDirect");
}

static int word_at(const char *s, const char *word)
{
    size_t n = strlen(word);
    return strncasecmp(s, word, n) == 0 && !(isalnum((unsigned char)s[n]) || s[n] == '_');
}

/* The statement in SQLite's words; the caller frees it. */
static char *rewrite(const char *sql, int len)
{
    size_t n = len == SQL_NTS ? strlen(sql) : (size_t)len;
    char *out = malloc(2 * n + 64), *o = out;
    const char *s = sql, *end = sql + n;
    long limit = -1;

    while (s < end && isspace((unsigned char)*s)) *o++ = *s++;
    if (end - s > 6 && word_at(s, "select")) {
        memcpy(o, s, 6); o += 6; s += 6;
        const char *t = s;
        while (t < end && isspace((unsigned char)*t)) t++;
        const char *digits = t + 3;
        while (digits < end && isspace((unsigned char)*digits)) digits++;
        if (end - t > 3 && word_at(t, "top") && digits < end && isdigit((unsigned char)*digits)) {
            char *digits_end;
            limit = strtol(t + 3, &digits_end, 10);
            s = digits_end;
        }
    }
    while (s < end) {
        if (*s == '\'') {                       /* copy a string literal as it is */
            *o++ = *s++;
            while (s < end && *s != '\'') *o++ = *s++;
            if (s < end) *o++ = *s++;
            continue;
        }
        if ((s == sql || !(isalnum((unsigned char)s[-1]) || s[-1] == '_')) && end - s > 8 && strncasecmp(s, "convert(", 8) == 0) {
            const char *arg[3], *argend[3], *t = s + 8;
            int count = 0, depth = 0;
            arg[0] = t;
            for (; t < end; t++) {
                if (*t == '(') depth++;
                else if (*t == ')' && depth-- == 0) break;
                else if (*t == ',' && depth == 0 && count < 2) { argend[count++] = t; arg[count] = t + 1; }
            }
            argend[count] = t;
            if (t < end && count >= 1) {
                const char *type = arg[1], *type_end = argend[1];
                while (type < type_end && isspace((unsigned char)*type)) type++;
                while (type_end > type && isspace((unsigned char)type_end[-1])) type_end--;
                if (type_end - type == 8 && strncasecmp(type, "SQL_CHAR", 8) == 0) {
                    if (count == 2) o += sprintf(o, "SUBSTR(CAST(%.*s AS TEXT), 1, %.*s)", (int)(argend[0] - arg[0]), arg[0], (int)(argend[2] - arg[2]), arg[2]);
                    else o += sprintf(o, "CAST(%.*s AS TEXT)", (int)(argend[0] - arg[0]), arg[0]);
                    s = t + 1;
                    continue;
                }
            }
        }
        *o++ = *s++;
    }
    if (limit >= 0) o += sprintf(o, " LIMIT %ld", limit);
    *o = 0;
    return out;
}

typedef short (*text_call)(void *stmt, unsigned char *sql, int len);

short SQLPrepare(void *stmt, unsigned char *sql, int len)
{
    char *text = rewrite((const char *)sql, len);
    short ret = ((text_call)real_SQLPrepare)(stmt, (unsigned char *)text, SQL_NTS);
    free(text);
    return ret;
}

short SQLExecDirect(void *stmt, unsigned char *sql, int len)
{
    char *text = rewrite((const char *)sql, len);
    short ret = ((text_call)real_SQLExecDirect)(stmt, (unsigned char *)text, SQL_NTS);
    free(text);
    return ret;
}
