/* Stand-in for kernel32 on Linux: the one call the program makes, GetPrivateProfileStringA,
   which reads a value from an INI file. src/RecordingIcon.vbproj builds it into libkernel32.so
   beside the exe, where Mono finds it for Lib "kernel32". On Windows the real kernel32 serves. */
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

/* Copies the key's value, or the default where the file, section or key is missing, into buf,
   cut at size - 1 characters, and returns the number of characters copied. */
int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    char path[4096], line[4096], *p, *end, *v;
    const char *value = def;
    int in_section = 0, n;
    FILE *f;

    snprintf(path, sizeof path, "%s", file);
    for (p = path; *p; p++)
        if (*p == '\\') *p = '/';
    f = fopen(path, "r");
    while (f && fgets(line, sizeof line, f)) {
        p = trim(line);
        if (*p == '[') {
            if ((end = strchr(p, ']')) != NULL) *end = '\0';
            in_section = strcasecmp(trim(p + 1), section) == 0;
        } else if (in_section && (end = strchr(p, '=')) != NULL) {
            *end = '\0';
            if (strcasecmp(trim(p), key) == 0) {
                v = trim(end + 1);
                n = (int)strlen(v);
                /* As on Windows, one pair of single or double quotes around the value is dropped. */
                if (n > 1 && (*v == '"' || *v == '\'') && v[n - 1] == *v) {
                    v[n - 1] = '\0';
                    v++;
                }
                value = v;
                break;
            }
        }
    }
    n = (int)strlen(value);
    if (n > size - 1) n = size - 1;
    memcpy(buf, value, n);
    buf[n] = '\0';
    if (f) fclose(f);
    return n;
}
