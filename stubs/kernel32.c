/* Stand-in for the Windows kernel32 INI-file functions (GetPrivateProfileStringA,
 * WritePrivateProfileStringA) that IniFileHandler declares. Mono has no such functions, so
 * this library is loaded with LD_PRELOAD. It reads and writes real INI files: [section]
 * headers and key=value lines, names compared without case; a backslash in a path is '/'. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

#define MAXLINES 4096

static void unix_path(const char *in, char *out, size_t n) {
    size_t i;
    for (i = 0; in[i] && i + 1 < n; i++) out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

static char *trim(char *s) {
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Reads the file into lines; returns the count. */
static int read_lines(const char *file, char **lines) {
    char path[4096], buf[8192];
    int n = 0;
    FILE *f;
    unix_path(file, path, sizeof path);
    f = fopen(path, "r");
    if (!f) return 0;
    while (n < MAXLINES && fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        lines[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

static int is_section(const char *line, const char *app) {
    char tmp[8192], *t;
    strncpy(tmp, line, sizeof tmp - 1);
    tmp[sizeof tmp - 1] = 0;
    t = trim(tmp);
    if (*t != '[') return -1;
    t++;
    t[strcspn(t, "]")] = 0;
    return strcasecmp(trim(t), app) == 0;
}

/* Returns the value start of "key=value" when the line holds key, else NULL. */
static const char *key_value(const char *line, const char *key) {
    const char *eq = strchr(line, '=');
    char tmp[8192];
    size_t len;
    if (!eq) return NULL;
    len = (size_t)(eq - line);
    if (len >= sizeof tmp) return NULL;
    memcpy(tmp, line, len);
    tmp[len] = 0;
    if (strcasecmp(trim(tmp), key) != 0) return NULL;
    eq++;
    while (isspace((unsigned char)*eq)) eq++;
    return eq;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *ret, int size, const char *file) {
    char *lines[MAXLINES];
    const char *val = def ? def : "";
    int n = read_lines(file, lines), i, in = 0, len;
    for (i = 0; i < n; i++) {
        int s = is_section(lines[i], app);
        if (s >= 0) { in = s; continue; }
        if (in && key_value(lines[i], key)) { val = key_value(lines[i], key); break; }
    }
    len = (int)strlen(val);
    if (size <= 0) len = 0;
    else {
        if (len > size - 1) len = size - 1;
        memcpy(ret, val, (size_t)len);
        ret[len] = 0;
    }
    for (i = 0; i < n; i++) free(lines[i]);
    return len;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file) {
    char *lines[MAXLINES], path[4096];
    int n = read_lines(file, lines), i, in = 0, sect = -1, last = -1, done = 0;
    FILE *f;
    for (i = 0; i < n; i++) {
        int s = is_section(lines[i], app);
        if (s >= 0) { in = s; if (s) sect = last = i; continue; }
        if (in) {
            if (lines[i][0]) last = i;
            if (key_value(lines[i], key)) { done = i + 1; break; }
        }
    }
    unix_path(file, path, sizeof path);
    f = fopen(path, "w");
    if (!f) { for (i = 0; i < n; i++) free(lines[i]); return 0; }
    for (i = 0; i < n; i++) {
        if (done && i == done - 1) fprintf(f, "%s=%s\n", key, str ? str : "");
        else fprintf(f, "%s\n", lines[i]);
        if (!done && sect >= 0 && i == last) fprintf(f, "%s=%s\n", key, str ? str : "");
    }
    if (sect < 0) fprintf(f, "[%s]\n%s=%s\n", app, key, str ? str : "");
    fclose(f);
    for (i = 0; i < n; i++) free(lines[i]);
    return 1;
}
