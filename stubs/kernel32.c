/*
 * Stand-in for KERNEL32.DLL's GetPrivateProfileString and WritePrivateProfileString, the two
 * calls that Account.vb declares. Windows DLLs are not to be had under Mono on Linux; Mono maps
 * kernel32.dll to its own process, so this shared library is reached by LD_PRELOAD.
 * It does plain INI work on "[section]" and "key=value" lines. A bare file name with no folder
 * means the Windows folder, which this machine lacks: a read gives the default, a write does
 * nothing and returns 0.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The text between b and e, less the blanks at both ends, is compared with name. */
static int same(const char *b, const char *e, const char *name)
{
    while (b < e && isspace((unsigned char)*b)) b++;
    while (e > b && isspace((unsigned char)e[-1])) e--;
    return (size_t)(e - b) == strlen(name) && strncasecmp(b, name, e - b) == 0;
}

/* Reads the whole file into a NUL-terminated buffer; NULL where there is none. */
static char *slurp(const char *file)
{
    FILE *f = fopen(file, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    rewind(f);
    char *text = malloc(n + 1);
    text[fread(text, 1, n, f)] = '\0';
    fclose(f);
    return text;
}

/*
 * Finds key in section, past a UTF-8 byte order mark such as .NET's writers leave. On success
 * *line and *end bracket the key's line (end at its newline or the text's end) and the result
 * is 1. Otherwise the result is 0 and *end is where a new key line belongs: after the section's
 * last non-blank line, or NULL when the section is missing.
 */
static int find(char *text, const char *section, const char *key, char **line, char **end)
{
    int inside = 0;
    *end = NULL;
    for (char *p = text + (strncmp(text, "\xEF\xBB\xBF", 3) ? 0 : 3); *p; ) {
        char *e = strchr(p, '\n');
        if (!e) e = p + strlen(p);
        char *b = p;
        while (b < e && isspace((unsigned char)*b)) b++;
        if (b < e && *b == '[') {
            char *close = memchr(b, ']', e - b);
            if (inside) return 0;
            inside = close && same(b + 1, close, section);
            if (inside) *end = e;
        } else if (inside && b < e) {
            char *eq = memchr(b, '=', e - b);
            *end = e;
            if (eq && same(b, eq, key)) {
                *line = p;
                return 1;
            }
        }
        p = *e ? e + 1 : e;
    }
    return 0;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buf, int size, const char *file)
{
    char *text = strchr(file, '/') ? slurp(file) : NULL;
    char *line, *end;
    const char *b = def ? def : "", *e = b + strlen(b);
    if (text && find(text, section, key, &line, &end)) {
        b = strchr(line, '=') + 1;
        e = end;
    }
    while (b < e && isspace((unsigned char)*b)) b++;
    while (e > b && isspace((unsigned char)e[-1])) e--;
    int n = 0;
    if (size > 0) {
        n = (int)(e - b) < size - 1 ? (int)(e - b) : size - 1;
        memcpy(buf, b, n);
        buf[n] = '\0';
    }
    free(text);
    return n;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value,
                              const char *file)
{
    if (!strchr(file, '/')) return 0;
    char *text = slurp(file);
    if (!text) text = calloc(1, 1);
    char *line, *end;
    FILE *f = fopen(file, "wb");
    if (!f) {
        free(text);
        return 0;
    }
    if (!value) value = "";
    if (find(text, section, key, &line, &end)) {
        fwrite(text, 1, line - text, f);
        fprintf(f, "%s=%s%s", key, value, end > line && end[-1] == '\r' ? "\r" : "");
        fputs(end, f);
    } else if (end) {
        size_t upto = (*end ? end + 1 : end) - text;
        fwrite(text, 1, upto, f);
        fprintf(f, "%s%s=%s\r\n", *end ? "" : "\r\n", key, value);
        fputs(text + upto, f);
    } else {
        size_t n = strlen(text);
        fputs(text, f);
        fprintf(f, "%s[%s]\r\n%s=%s\r\n", n && text[n - 1] != '\n' ? "\r\n" : "", section, key, value);
    }
    fclose(f);
    free(text);
    return 1;
}
