/* Stand-in for the two profile calls of the Windows kernel32 library that Settings/INI.vb and
 * OUTPUT/LayoutFile.vb declare. Mono finds it as libkernel32.so beside Muxxi.exe. It reads and
 * writes plain INI files: "[Section]" lines and "Key=Value" lines, names matched without case. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *read_file(const char *path)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *s = malloc(n + 1);
    n = (long)fread(s, 1, n, f);
    s[n] = 0;
    fclose(f);
    return s;
}

/* Length of the line at p without its line end. */
static size_t line_len(const char *p) { return strcspn(p, "\r\n"); }
static const char *next_line(const char *p)
{
    p += line_len(p);
    if (*p == '\r') p++;
    if (*p == '\n') p++;
    return p;
}
static int is_section(const char *p, size_t n, const char *section)
{
    size_t l = strlen(section);
    return n >= l + 2 && p[0] == '[' && p[l + 1] == ']' && strncasecmp(p + 1, section, l) == 0;
}
/* Returns the start of the value when the line holds Key=... */
static const char *key_value(const char *p, size_t n, const char *key)
{
    size_t l = strlen(key);
    const char *eq = memchr(p, '=', n);
    if (!eq) return NULL;
    const char *e = eq;
    while (e > p && (e[-1] == ' ' || e[-1] == '\t')) e--;
    if ((size_t)(e - p) != l || strncasecmp(p, key, l) != 0) return NULL;
    return eq + 1;
}

/* The value of Key in Section, or def, is copied into ret (at most size - 1 characters).
 * Returns the number of characters copied. */
int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *ret, int size, const char *path)
{
    char *text = read_file(path);
    const char *value = def ? def : "";
    size_t vlen = strlen(value);
    int in = 0;
    for (const char *p = text; text && *p; p = next_line(p)) {
        size_t n = line_len(p);
        if (*p == '[') { in = is_section(p, n, section); continue; }
        const char *v = in ? key_value(p, n, key) : NULL;
        if (v) { value = v; vlen = n - (size_t)(v - p); break; }
    }
    if (size <= 0) { free(text); return 0; }
    if (vlen > (size_t)size - 1) vlen = size - 1;
    memcpy(ret, value, vlen);
    ret[vlen] = 0;
    free(text);
    return (int)vlen;
}

/* Sets Key=Value in Section, adding the section and key where they are missing. A value of
 * NULL removes the key. */
long WritePrivateProfileString(const char *section, const char *key, const char *value,
                               const char *path)
{
    char *text = read_file(path);
    if (!text) text = calloc(1, 1);
    FILE *f = fopen(path, "wb");
    if (!f) { free(text); return 0; }
    int in = 0, found = 0, done = 0;
    for (const char *p = text; *p; p = next_line(p)) {
        size_t n = line_len(p);
        if (*p == '[') {
            if (in && !done && value) { fprintf(f, "%s=%s\r\n", key, value); done = 1; }
            in = is_section(p, n, section);
            found |= in;
        } else if (in && !done && key_value(p, n, key)) {
            if (value) fprintf(f, "%s=%s\r\n", key, value);
            done = 1;
            continue;
        }
        if (n > 0) fprintf(f, "%.*s\r\n", (int)n, p);
    }
    if (!done && value) {
        if (!found) fprintf(f, "[%s]\r\n", section);
        fprintf(f, "%s=%s\r\n", key, value);
    }
    fclose(f);
    free(text);
    return 1;
}
