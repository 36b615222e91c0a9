/*
 * STAND-IN for the setup library of Windows' "SQL Server" ODBC driver, for Linux, where no
 * package ships one. unixODBC's SQLConfigDataSource hands add, configure and remove requests
 * to this ConfigDSN, which writes the data source through unixODBC's own installer calls.
 * Build: cc -shared -fPIC -o libconfigdsn.so configdsn.c -lodbcinst
 */
#include <string.h>
#include <strings.h>
#include <sqlext.h>
#include <odbcinst.h>

/* lpszAttributes: "KEY=value\0KEY=value\0...\0" */
BOOL INSTAPI ConfigDSN(HWND hwndParent, WORD fRequest, LPCSTR lpszDriver, LPCSTR lpszAttributes)
{
    char dsn[256] = "";
    const char *attr;

    (void) hwndParent;
    for (attr = lpszAttributes; attr && *attr; attr += strlen(attr) + 1)
        if (strncasecmp(attr, "DSN=", 4) == 0)
            strncpy(dsn, attr + 4, sizeof(dsn) - 1);
    if (dsn[0] == '\0')
        return 0;

    switch (fRequest) {
    case ODBC_ADD_DSN:
    case ODBC_CONFIG_DSN:
        if (!SQLWriteDSNToIni(dsn, lpszDriver))
            return 0;
        for (attr = lpszAttributes; *attr; attr += strlen(attr) + 1) {
            char key[256];
            const char *eq = strchr(attr, '=');
            size_t len = eq ? (size_t) (eq - attr) : 0;
            if (len == 0 || len >= sizeof(key) || strncasecmp(attr, "DSN=", 4) == 0)
                continue;
            memcpy(key, attr, len);
            key[len] = '\0';
            if (!SQLWritePrivateProfileString(dsn, key, eq + 1, "ODBC.INI"))
                return 0;
        }
        return 1;
    case ODBC_REMOVE_DSN:
        return SQLRemoveDSNFromIni(dsn);
    default:
        return 0;
    }
}
