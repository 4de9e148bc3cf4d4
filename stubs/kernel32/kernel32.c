/* Stands in for kernel32.dll's private-profile (INI) functions, which Mono has no counterpart
 * for: GetPrivateProfileString and GetPrivateProfileInt, as GalteNia's modIni calls them
 * ([DllImport("kernel32")], ANSI strings, which Mono passes as UTF-8).
 * Built as libkernel32.so beside GalteNia.exe; GalteNia.exe.config maps "kernel32" to it. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *trim(char *s)
{
    char *e;
    while (*s && isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

/* Finds key in [section] of file; copies its value (trimmed, outer quotes removed) into out.
 * Returns 1 when the key was found. Section and key names compare without case, as Windows does. */
static int find_value(const char *section, const char *key, const char *file, char *out, size_t outSize)
{
    FILE *f;
    char line[4096];
    int inSection = 0, found = 0;

    if (!section || !key || !file || !*file) return 0;
    f = fopen(file, "r");
    if (!f) return 0;
    while (fgets(line, sizeof line, f))
    {
        char *s = line, *eq, *v;
        if ((unsigned char)s[0] == 0xEF && (unsigned char)s[1] == 0xBB && (unsigned char)s[2] == 0xBF) s += 3;
        s = trim(s);
        if (*s == ';' || *s == '\0') continue;
        if (*s == '[')
        {
            char *close = strchr(s, ']');
            if (close) *close = '\0';
            inSection = strcasecmp(trim(s + 1), section) == 0;
            continue;
        }
        if (!inSection || !(eq = strchr(s, '='))) continue;
        *eq = '\0';
        if (strcasecmp(trim(s), key) != 0) continue;
        v = trim(eq + 1);
        size_t n = strlen(v);
        if (n >= 2 && (v[0] == '"' || v[0] == '\'') && v[n - 1] == v[0]) { v[n - 1] = '\0'; v++; }
        snprintf(out, outSize, "%s", v);
        found = 1;
        break;
    }
    fclose(f);
    return found;
}

/* Copies the value, or lpDefault when the key is absent, into lpReturnedString; returns the
 * number of bytes copied, not counting the terminating zero. */
int GetPrivateProfileString(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                            char *lpReturnedString, int nSize, const char *lpFileName)
{
    char value[4096];
    const char *src;
    if (!lpReturnedString || nSize <= 0) return 0;
    src = find_value(lpAppName, lpKeyName, lpFileName, value, sizeof value) ? value : (lpDefault ? lpDefault : "");
    snprintf(lpReturnedString, (size_t)nSize, "%s", src);
    return (int)strlen(lpReturnedString);
}

/* Returns the value's leading digits as a number (0 when it starts with none), or nDefault when
 * the key is absent. */
unsigned int GetPrivateProfileInt(const char *lpAppName, const char *lpKeyName, int nDefault, const char *lpFileName)
{
    char value[4096];
    if (!find_value(lpAppName, lpKeyName, lpFileName, value, sizeof value)) return (unsigned int)nDefault;
    return (unsigned int)strtol(value, NULL, 10);
}
