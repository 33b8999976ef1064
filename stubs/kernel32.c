/* Stand-in for the two Windows kernel32 functions FTPClient20 calls (GetPrivateProfileString and
   GetLogicalDriveStringsA), built to libkernel32.so for Mono. "\" in a path is read as "/". */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

static int copy_out(const char *value, char *ret, int size)
{
    int n = (int)strlen(value);
    if (size <= 0) return 0;
    if (n > size - 1) n = size - 1;
    memcpy(ret, value, n);
    ret[n] = '\0';
    return n;
}

/* Reads key in section of an INI file, both matched in any case; the default where either is missing. */
int GetPrivateProfileString(const char *section, const char *key, const char *def, char *ret, int size,
                            const char *filename)
{
    char path[4096], line[4096], *s, *eq;
    int in_section = 0;
    FILE *f;

    snprintf(path, sizeof path, "%s", filename ? filename : "");
    for (s = path; *s; s++)
        if (*s == '\\') *s = '/';
    f = fopen(path, "r");
    if (f && section && key) {
        while (fgets(line, sizeof line, f)) {
            s = trim(line);
            if (*s == '[') {
                char *end = strchr(s, ']');
                if (end) *end = '\0';
                in_section = strcasecmp(trim(s + 1), section) == 0;
            } else if (in_section && *s != ';' && (eq = strchr(s, '=')) != NULL) {
                *eq = '\0';
                if (strcasecmp(trim(s), key) == 0) {
                    fclose(f);
                    return copy_out(trim(eq + 1), ret, size);
                }
            }
        }
    }
    if (f) fclose(f);
    return copy_out(def ? def : "", ret, size);
}

/* This machine has one root, "/", written as the API writes a drive: "/:\" and two null characters. */
int GetLogicalDriveStringsA(int length, char *buffer)
{
    static const char drives[] = "/:\\\0";
    if (length < (int)sizeof drives) return (int)sizeof drives;
    memcpy(buffer, drives, sizeof drives);
    return (int)sizeof drives - 1;
}
