/* Stand-in for Windows' kernel32 INI calls that modFile.vb declares (GetPrivateProfileIntA,
 * GetPrivateProfileStringA, WritePrivateProfileStringA). The build makes it libkernel32.so
 * beside eCompassTest.exe, where Mono finds it for `Lib "kernel32"`.
 * It reads and writes the real INI file with Windows' rules for the calls the program makes
 * (section and key always given): section and key names match without regard to case or
 * to blanks around them (so the key " 0" made by Str(0) finds "0="), the value loses the
 * blanks around it and one pair of enclosing quotes, a missing key gives the default (less
 * its trailing blanks), the copy is cut to nSize - 1 characters, and the result is the
 * number of characters copied. Writing replaces the key's value, or adds the key after the
 * last line of its section, or adds the section at the end; a missing file is created.
 * A '\' in the file name stands for '/', and the file name matches without regard to case.
 * Not done: listing sections or keys (a NULL section or key) and deleting (a NULL key or
 * value). The VB Declare lines use Long (64-bit) for the default and the results, so those
 * are int64_t here.
 */
#include <ctype.h>
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

typedef struct {
    char **line;
    int count;
    int crlf;
} ini_file;

static void ini_path(const char *name, char *out, size_t size)
{
    char dir[4096];
    char *slash, *base, *p;
    DIR *d;
    struct dirent *e;

    snprintf(out, size, "%s", name);
    for (p = out; *p; p++)
        if (*p == '\\') *p = '/';
    if (access(out, F_OK) == 0) return;
    slash = strrchr(out, '/');
    if (slash) {
        snprintf(dir, sizeof dir, "%.*s", slash == out ? 1 : (int)(slash - out), out);
        base = slash + 1;
    } else {
        snprintf(dir, sizeof dir, ".");
        base = out;
    }
    d = opendir(dir);
    if (!d) return;
    while ((e = readdir(d)) != NULL) {
        if (strcasecmp(e->d_name, base) == 0 && strlen(e->d_name) == strlen(base)) {
            strcpy(base, e->d_name);
            break;
        }
    }
    closedir(d);
}

static void ini_add(ini_file *f, int at, const char *text)
{
    f->line = realloc(f->line, (f->count + 1) * sizeof(char *));
    memmove(f->line + at + 1, f->line + at, (f->count - at) * sizeof(char *));
    f->line[at] = strdup(text);
    f->count++;
}

static void ini_load(const char *path, ini_file *f)
{
    FILE *fp = fopen(path, "rb");
    char *buf, *p, *nl;
    long n;

    f->line = NULL;
    f->count = 0;
    f->crlf = 1;
    if (!fp) return;
    fseek(fp, 0, SEEK_END);
    n = ftell(fp);
    fseek(fp, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, fp);
    buf[n] = 0;
    fclose(fp);
    f->crlf = 0;
    for (p = buf; *p; p = nl + 1) {
        nl = strchr(p, '\n');
        if (!nl) nl = p + strlen(p);
        if (nl > p && nl[-1] == '\r') {
            nl[-1] = 0;
            f->crlf = 1;
        }
        if (*nl == 0) {
            if (*p) ini_add(f, f->count, p);
            break;
        }
        *nl = 0;
        ini_add(f, f->count, p);
    }
    free(buf);
}

static int ini_save(const char *path, ini_file *f)
{
    FILE *fp = fopen(path, "wb");
    int i;

    if (!fp) return 0;
    for (i = 0; i < f->count; i++)
        fprintf(fp, "%s%s", f->line[i], f->crlf ? "\r\n" : "\n");
    return fclose(fp) == 0;
}

static void ini_free(ini_file *f)
{
    int i;

    for (i = 0; i < f->count; i++) free(f->line[i]);
    free(f->line);
}

/* Trims blanks off [*s, *s + *len). */
static void trim(const char **s, size_t *len)
{
    while (*len && isspace((unsigned char)**s)) { (*s)++; (*len)--; }
    while (*len && isspace((unsigned char)(*s)[*len - 1])) (*len)--;
}

static int same_name(const char *a, size_t alen, const char *b)
{
    size_t blen = strlen(b);

    trim(&b, &blen);
    return alen == blen && strncasecmp(a, b, alen) == 0;
}

/* A "[name]" line: gives the name inside the brackets. */
static int is_section(const char *line, const char **name, size_t *len)
{
    const char *end;

    while (isspace((unsigned char)*line)) line++;
    if (*line != '[') return 0;
    end = strrchr(line, ']');
    if (!end) return 0;
    *name = line + 1;
    *len = end - *name;
    trim(name, len);
    return 1;
}

/* A "key=value" line: gives the key and the value. */
static int is_key(const char *line, const char **key, size_t *klen, const char **val, size_t *vlen)
{
    const char *eq = strchr(line, '=');

    if (!eq) return 0;
    *key = line;
    *klen = eq - line;
    trim(key, klen);
    *val = eq + 1;
    *vlen = strlen(*val);
    trim(val, vlen);
    return 1;
}

static int find_section(ini_file *f, const char *section)
{
    const char *name;
    size_t len;
    int i;

    for (i = 0; i < f->count; i++)
        if (is_section(f->line[i], &name, &len) && same_name(name, len, section)) return i;
    return -1;
}

static int section_end(ini_file *f, int sec)
{
    const char *name;
    size_t len;
    int i;

    for (i = sec + 1; i < f->count; i++)
        if (is_section(f->line[i], &name, &len)) break;
    return i;
}

static int find_key(ini_file *f, int sec, const char *key, const char **val, size_t *vlen)
{
    const char *k;
    size_t klen;
    int i, end = section_end(f, sec);

    for (i = sec + 1; i < end; i++)
        if (is_key(f->line[i], &k, &klen, val, vlen) && same_name(k, klen, key)) return i;
    return -1;
}

int GetPrivateProfileStringA(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                             char *lpReturnedString, int nSize, const char *lpFileName)
{
    char path[4096];
    ini_file f;
    const char *val = NULL;
    size_t vlen = 0;
    int sec, found = 0;

    if (nSize <= 0) return 0;
    if (lpAppName && lpKeyName && lpFileName) {
        ini_path(lpFileName, path, sizeof path);
        ini_load(path, &f);
        sec = find_section(&f, lpAppName);
        if (sec >= 0 && find_key(&f, sec, lpKeyName, &val, &vlen) >= 0) {
            found = 1;
            if (vlen >= 2 && (val[0] == '"' || val[0] == '\'') && val[vlen - 1] == val[0]) {
                val++;
                vlen -= 2;
            }
            if (vlen > (size_t)nSize - 1) vlen = nSize - 1;
            memcpy(lpReturnedString, val, vlen);
            lpReturnedString[vlen] = 0;
        }
        ini_free(&f);
    }
    if (!found) {
        val = lpDefault ? lpDefault : "";
        vlen = strlen(val);
        while (vlen && val[vlen - 1] == ' ') vlen--;
        if (vlen > (size_t)nSize - 1) vlen = nSize - 1;
        memcpy(lpReturnedString, val, vlen);
        lpReturnedString[vlen] = 0;
    }
    return (int)vlen;
}

int64_t GetPrivateProfileIntA(const char *lpAppName, const char *lpKeyName, int64_t nDefault,
                              const char *lpFileName)
{
    char buf[32];

    if (GetPrivateProfileStringA(lpAppName, lpKeyName, "", buf, sizeof buf, lpFileName) == 0)
        return nDefault;
    return (int)strtol(buf, NULL, 10);
}

int64_t WritePrivateProfileStringA(const char *lpAppName, const char *lpKeyName, const char *lpString,
                                   const char *lpFileName)
{
    char path[4096];
    ini_file f;
    const char *val, *key, *name;
    size_t vlen, klen, nlen;
    char *text;
    int sec, at, end, ok;

    if (!lpAppName || !lpKeyName || !lpString || !lpFileName) return 0;
    ini_path(lpFileName, path, sizeof path);
    ini_load(path, &f);
    key = lpKeyName;
    klen = strlen(key);
    trim(&key, &klen);
    while (isspace((unsigned char)*lpString)) lpString++;
    sec = find_section(&f, lpAppName);
    if (sec < 0) {
        name = lpAppName;
        nlen = strlen(name);
        trim(&name, &nlen);
        text = malloc(nlen + 3);
        sprintf(text, "[%.*s]", (int)nlen, name);
        if (f.count > 0 && f.line[f.count - 1][0] != 0) ini_add(&f, f.count, "");
        ini_add(&f, f.count, text);
        free(text);
        sec = f.count - 1;
    }
    text = malloc(klen + strlen(lpString) + 2);
    at = find_key(&f, sec, lpKeyName, &val, &vlen);
    if (at >= 0) {
        is_key(f.line[at], &key, &klen, &val, &vlen);
        sprintf(text, "%.*s=%s", (int)klen, key, lpString);
        free(f.line[at]);
        f.line[at] = strdup(text);
    } else {
        sprintf(text, "%.*s=%s", (int)klen, key, lpString);
        end = section_end(&f, sec);
        for (at = end; at > sec + 1; at--) {
            val = f.line[at - 1];
            vlen = strlen(val);
            trim(&val, &vlen);
            if (vlen) break;
        }
        ini_add(&f, at, text);
    }
    free(text);
    ok = ini_save(path, &f);
    ini_free(&f);
    return ok;
}
