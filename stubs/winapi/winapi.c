/*
 * Stand-in for the Windows API functions the program declares and calls (kernel32.dll
 * GetPrivateProfileString/WritePrivateProfileString, urlmon.dll UrlMkGetSessionOption,
 * user32.dll GetForegroundWindow/SetForegroundWindow, winmm.dll waveOutSetVolume, shell32.dll
 * FindExecutable). Mono loads it in their place through the <dllmap> entries in
 * stubs/winapi/app.config. Strings arrive as UTF-8 (Mono's Ansi and Auto marshalling on Linux);
 * a StringBuilder arrives as a buffer of at least its capacity plus one byte.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <unistd.h>
#include <sys/utsname.h>

/* ---- kernel32: INI files ([section] and key=value lines) ---- */

/* The program joins paths with "\": the file system here wants "/". */
static char *unix_path(const char *p)
{
    char *s = strdup(p), *c;
    for (c = s; *c; c++)
        if (*c == '\\') *c = '/';
    return s;
}

static char *read_file(const char *name)
{
    char *path = unix_path(name), *buf = NULL;
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f);
    buf[n] = 0;
    fclose(f);
    return buf;
}

/* Bounds of the text between a and b with blanks trimmed. */
static void trim(const char **a, const char **b)
{
    while (*a < *b && isspace((unsigned char)**a)) (*a)++;
    while (*b > *a && isspace((unsigned char)(*b)[-1])) (*b)--;
}

static int same(const char *a, const char *b, const char *name)
{
    return strlen(name) == (size_t)(b - a) && strncasecmp(a, name, b - a) == 0;
}

/*
 * Finds key in section. Sets *sec_end to the end of the section's last non-blank line (or NULL
 * when the section is missing), line..line_end to the key's whole line, val..val_end to its
 * trimmed value. Returns 1 when the key was found.
 */
static int find_key(const char *text, const char *section, const char *key, const char **sec_end,
                    const char **line, const char **line_end, const char **val, const char **val_end)
{
    const char *p = text;
    int in = 0;
    *sec_end = NULL;
    while (*p) {
        const char *e = p + strcspn(p, "\n");
        const char *a = p, *b = e;
        trim(&a, &b);
        if (a < b && *a == '[') {
            const char *c = memchr(a, ']', b - a);
            const char *s = a + 1, *t = c ? c : b;
            trim(&s, &t);
            in = same(s, t, section);
            if (in) *sec_end = e;
        } else if (in && a < b) {
            const char *q = memchr(a, '=', b - a);
            *sec_end = e;
            if (q) {
                const char *k = a, *ke = q;
                trim(&k, &ke);
                if (same(k, ke, key)) {
                    *line = p;
                    *line_end = *e ? e + 1 : e;
                    *val = q + 1;
                    *val_end = b;
                    trim(val, val_end);
                    return 1;
                }
            }
        }
        p = *e ? e + 1 : e;
    }
    return 0;
}

int GetPrivateProfileString(const char *app, const char *key, const char *dflt, char *ret,
                            int size, const char *file)
{
    const char *sec_end, *line, *line_end, *v = NULL, *ve = NULL;
    char *text = read_file(file);
    if (text && find_key(text, app, key, &sec_end, &line, &line_end, &v, &ve)) {
        /* Quotes around a value are dropped, as Windows does. */
        if (ve - v >= 2 && (*v == '"' || *v == '\'') && ve[-1] == *v) { v++; ve--; }
    } else {
        v = dflt ? dflt : "";
        ve = v + strlen(v);
        while (ve > v && isspace((unsigned char)ve[-1])) ve--;
    }
    int n = (int)(ve - v);
    if (size <= 0) n = 0;
    else if (n > size - 1) n = size - 1;
    if (size > 0) {
        memcpy(ret, v, n);
        ret[n] = 0;
    }
    free(text);
    return n;
}

/* Sets key=value in section, adding the section or key when missing; a NULL value deletes the key. */
int WritePrivateProfileString(const char *app, const char *key, const char *value, const char *file)
{
    const char *sec_end, *line, *line_end, *v, *ve;
    char *text = read_file(file);
    const char *t = text ? text : "";
    size_t len = strlen(t);
    char *out = malloc(len + strlen(app) + strlen(key) + (value ? strlen(value) : 0) + 16);
    char *o = out;
    if (find_key(t, app, key, &sec_end, &line, &line_end, &v, &ve)) {
        memcpy(o, t, line - t); o += line - t;
        if (value) o += sprintf(o, "%s=%s\r\n", key, value);
        strcpy(o, line_end);
    } else if (!value) {
        strcpy(o, t);
    } else if (sec_end) {
        const char *after = *sec_end ? sec_end + 1 : sec_end;
        memcpy(o, t, after - t); o += after - t;
        if (!*sec_end) o += sprintf(o, "\r\n");
        o += sprintf(o, "%s=%s\r\n", key, value);
        strcpy(o, after);
    } else {
        strcpy(o, t); o += len;
        if (len && t[len - 1] != '\n') o += sprintf(o, "\r\n");
        sprintf(o, "[%s]\r\n%s=%s\r\n", app, key, value);
    }
    char *path = unix_path(file);
    FILE *f = fopen(path, "wb");
    int ok = f && fputs(out, f) >= 0;
    if (f && fclose(f) != 0) ok = 0;
    free(path);
    free(out);
    free(text);
    return ok;
}

/* ---- urlmon: the user agent ---- */

#define URLMON_OPTION_USERAGENT 0x10000001
#define E_INVALIDARG ((int)0x80070057)
#define E_OUTOFMEMORY ((int)0x8007000E)

int UrlMkGetSessionOption(int option, char *buffer, int length, int *length_out, int reserved)
{
    struct utsname u;
    char agent[256];
    (void)reserved;
    if (option != URLMON_OPTION_USERAGENT) return E_INVALIDARG;
    if (uname(&u) != 0) strcpy(u.sysname, "Linux"), strcpy(u.machine, "x86_64");
    int n = snprintf(agent, sizeof agent, "Mozilla/5.0 (X11; %s %s)", u.sysname, u.machine);
    *length_out = n + 1;
    if (length < n + 1) return E_OUTOFMEMORY;
    memcpy(buffer, agent, n + 1);
    return 0;
}

/* ---- user32: the foreground window, remembered ---- */

static int64_t foreground;

int64_t GetForegroundWindow(void)
{
    return foreground;
}

int64_t SetForegroundWindow(int64_t hwnd)
{
    foreground = hwnd;
    return 1;
}

/* ---- winmm: the wave output volume of a device that has none, remembered ---- */

static uint32_t volume = 0xFFFFFFFF;

int waveOutSetVolume(int device, int64_t vol)
{
    (void)device;
    volume = (uint32_t)vol;
    return 0;
}

/* ---- shell32: the program that opens a file, here the one $BROWSER names ---- */

#define SE_ERR_FNF 2
#define SE_ERR_NOASSOC 31
#define RESULT_SIZE 256 /* the caller's StringBuilder(255) */

int64_t FindExecutable(const char *file, const char *dir, char *result)
{
    (void)dir;
    char *path = unix_path(file);
    int exists = access(path, F_OK) == 0;
    free(path);
    result[0] = 0;
    if (!exists) return SE_ERR_FNF;
    const char *b = getenv("BROWSER");
    if (!b || !*b) return SE_ERR_NOASSOC;
    /* BROWSER may list several programs separated by ":"; the first one found is taken. */
    char *list = strdup(b), *save = NULL, *prog;
    int64_t rc = SE_ERR_NOASSOC;
    for (prog = strtok_r(list, ":", &save); prog && rc == SE_ERR_NOASSOC; prog = strtok_r(NULL, ":", &save)) {
        char full[4096];
        if (strchr(prog, '/')) {
            snprintf(full, sizeof full, "%s", prog);
            if (access(full, X_OK) != 0) continue;
        } else {
            const char *p = getenv("PATH");
            char *dirs = strdup(p ? p : ""), *s2 = NULL, *d;
            int found = 0;
            for (d = strtok_r(dirs, ":", &s2); d && !found; d = strtok_r(NULL, ":", &s2)) {
                snprintf(full, sizeof full, "%s/%s", d, prog);
                found = access(full, X_OK) == 0;
            }
            free(dirs);
            if (!found) continue;
        }
        if (strlen(full) < RESULT_SIZE) {
            strcpy(result, full);
            rc = 42;
        }
    }
    free(list);
    return rc;
}
