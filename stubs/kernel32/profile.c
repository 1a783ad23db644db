/*
 * Stand-in for the private-profile (ini file) functions of KERNEL32.DLL, which do not exist
 * outside Windows. Mono reaches it through the <dllmap> in the exe's .config. Only the
 * functions that the program calls are here: GetPrivateProfileStringA and
 * WritePrivateProfileStringA, for one section and one key at a time.
 * An ini file holds "[section]" lines and "key=value" lines; names match without regard to
 * case, and a backslash in the file's path is a separator.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

/* The whole file as one string, or an empty string when it does not exist. */
static char *read_all(const char *path, size_t *len)
{
    char *p = unix_path(path), *buf;
    FILE *f = fopen(p, "rb");
    long n = 0;
    free(p);
    if (f && fseek(f, 0, SEEK_END) == 0) n = ftell(f), rewind(f);
    buf = calloc(n + 1, 1);
    if (f) { *len = fread(buf, 1, n, f); fclose(f); } else *len = 0;
    buf[*len] = 0;
    return buf;
}

/* The line [*s, *e) trimmed of white space. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    return (size_t)(e - s) == strlen(name) && strncasecmp(s, name, e - s) == 0;
}

/*
 * Finds the key in the section. Sets *sec_end to where the section's last line ends (or NULL
 * when there is no such section) and *line, *line_end and *value to the key's line and value.
 */
static int find(const char *buf, const char *app, const char *key, const char **sec_end,
                const char **line, const char **line_end, const char **value)
{
    const char *p = buf, *s, *e, *eq;
    int in = 0;
    *sec_end = NULL;
    while (*p) {
        const char *next = strchr(p, '\n');
        next = next ? next + 1 : p + strlen(p);
        s = p; e = next; trim(&s, &e);
        if (s < e && *s == '[') {
            const char *c = memchr(s, ']', e - s);
            if (c) { s++; trim(&s, &c); in = same(s, c, app); }
            if (in) *sec_end = next;
        } else if (in && s < e) {
            *sec_end = next;
            eq = memchr(s, '=', e - s);
            if (eq) {
                const char *k = eq;
                trim(&s, &k);
                if (same(s, k, key)) { *line = p; *line_end = next; *value = eq + 1; return 1; }
            }
        }
        p = next;
    }
    return 0;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *out,
                             int size, const char *path)
{
    size_t len;
    char *buf = read_all(path, &len);
    const char *sec_end, *line, *line_end, *s, *e;
    int n;
    if (find(buf, app, key, &sec_end, &line, &line_end, &s)) {
        e = line_end; trim(&s, &e);
        if (e - s >= 2 && (*s == '"' || *s == '\'') && e[-1] == *s) s++, e--;
    } else {
        s = def ? def : ""; e = s + strlen(s);
        while (e > s && e[-1] == ' ') e--;
    }
    n = size <= 0 ? 0 : (int)(e - s) < size ? (int)(e - s) : size - 1;
    if (size > 0) { memcpy(out, s, n); out[n] = 0; }
    free(buf);
    return n;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value,
                               const char *path)
{
    size_t len;
    char *buf = read_all(path, &len), *p = unix_path(path);
    const char *sec_end, *line, *line_end, *v;
    FILE *f;
    if (!value) value = "";
    if (!find(buf, app, key, &sec_end, &line, &line_end, &v)) {
        line = line_end = sec_end ? sec_end : buf + len;
    }
    f = fopen(p, "wb");
    free(p);
    if (!f) { free(buf); return 0; }
    fwrite(buf, 1, line - buf, f);
    if (line > buf && line[-1] != '\n') fputs("\r\n", f);
    if (!sec_end) fprintf(f, "[%s]\r\n", app);
    fprintf(f, "%s=%s\r\n", key, value);
    fwrite(line_end, 1, buf + len - line_end, f);
    fclose(f);
    free(buf);
    return 1;
}
