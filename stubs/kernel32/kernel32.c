/*
 * Stand-in for the three functions of the Windows DLL kernel32 that IniEntry declares:
 * GetPrivateProfileStringA, WritePrivateProfileStringA and GetLastError. Mono can call only
 * native code through a Declare, so this file is built with gcc into libkernel32.so beside every
 * set of assemblies that loads WELBENEX.dll.
 *
 * As on Windows: '\' is a path separator, section and key names match case-insensitively, a
 * missing key copies the default and returns its length, a write creates the file, the section
 * and the key or replaces the value, and a write that fails returns 0 with GetLastError giving
 * the error code. Mono keeps errno as the last error of a Declare'd call, so the code goes there
 * too, for Marshal.GetLastWin32Error.
 */
#include <ctype.h>
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_PATH_NOT_FOUND 3
#define ERROR_ACCESS_DENIED 5
#define ERROR_NOT_ENOUGH_MEMORY 8
#define ERROR_WRITE_FAULT 29

static int last_error;

/* A DWORD, 32 bits wide; the caller declares the result As Integer. */
int GetLastError(void)
{
    return last_error;
}

static void set_error_from_errno(void)
{
    switch (errno) {
    case ENOENT: case ENOTDIR: last_error = ERROR_PATH_NOT_FOUND; break;
    case EACCES: case EPERM: case EROFS: case EISDIR: last_error = ERROR_ACCESS_DENIED; break;
    case ENOMEM: last_error = ERROR_NOT_ENOUGH_MEMORY; break;
    default: last_error = ERROR_WRITE_FAULT; break;
    }
    errno = last_error;
}

/* Returns a copy of the path with every '\' turned into '/'. */
static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    if (p)
        for (c = p; *c; c++)
            if (*c == '\\')
                *c = '/';
    return p;
}

/* Returns the file's text, "" for a missing file, or NULL when it can't be read. */
static char *read_text(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *text;
    long size;

    if (!f)
        return errno == ENOENT ? strdup("") : NULL;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    rewind(f);
    text = malloc(size + 1);
    if (text) {
        size = (long)fread(text, 1, size, f);
        text[size] = '\0';
    }
    fclose(f);
    return text;
}

/* Narrows [*s, *e) to its text without surrounding white space. */
static void trim(const char *text, long *s, long *e)
{
    while (*s < *e && isspace((unsigned char)text[*s]))
        (*s)++;
    while (*e > *s && isspace((unsigned char)text[*e - 1]))
        (*e)--;
}

static int same_name(const char *text, long s, long e, const char *name)
{
    return (long)strlen(name) == e - s && strncasecmp(text + s, name, e - s) == 0;
}

/*
 * Looks for key in section app. Returns the offset of the key's line, or -1; *line_end is then
 * the offset past that line and its newline, *value_start and *value_end bound the trimmed value.
 * *section_end is the offset past the section's last non-blank line, or -1 without the section.
 */
static long find_key(const char *text, const char *app, const char *key, long *line_end,
                     long *value_start, long *value_end, long *section_end)
{
    long start = 0, end, next, s, e, eq;
    int in_section = 0;

    *section_end = -1;
    while (text[start]) {
        end = start;
        while (text[end] && text[end] != '\n')
            end++;
        next = text[end] ? end + 1 : end;
        s = start;
        e = end;
        trim(text, &s, &e);
        if (s < e && text[s] == '[') {
            long close = s + 1;
            while (close < e && text[close] != ']')
                close++;
            s++;
            trim(text, &s, &close);
            in_section = same_name(text, s, close, app);
            if (in_section)
                *section_end = next;
        } else if (in_section && s < e) {
            *section_end = next;
            for (eq = s; eq < e && text[eq] != '='; eq++)
                ;
            if (eq < e) {
                long ke = eq;
                trim(text, &s, &ke);
                if (same_name(text, s, ke, key)) {
                    *value_start = eq + 1;
                    *value_end = e;
                    trim(text, value_start, value_end);
                    *line_end = next;
                    return start;
                }
            }
        }
        start = next;
    }
    return -1;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *returned, int size, const char *file)
{
    char *path = unix_path(file);
    char *text = path ? read_text(path) : NULL;
    long line_end, vs = 0, ve = 0, section_end;
    const char *value = def ? def : "";
    long length;

    if (text && find_key(text, app, key, &line_end, &vs, &ve, &section_end) >= 0) {
        value = text + vs;
        length = ve - vs;
    } else {
        length = (long)strlen(value);
        while (length > 0 && value[length - 1] == ' ')
            length--;
    }
    if (size <= 0) {
        length = 0;
    } else {
        if (length > size - 1)
            length = size - 1;
        memcpy(returned, value, length);
        returned[length] = '\0';
    }
    free(text);
    free(path);
    return (int)length;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    char *path = unix_path(file);
    char *text = path ? read_text(path) : NULL;
    long line_start, line_end, vs, ve, section_end, cut, resume;
    size_t length;
    int ok = 0;
    FILE *f;

    if (!text) {
        set_error_from_errno();
        free(path);
        return 0;
    }
    length = strlen(text);
    line_start = find_key(text, app, key, &line_end, &vs, &ve, &section_end);
    f = fopen(path, "wb");
    if (!f) {
        set_error_from_errno();
    } else {
        if (line_start >= 0) {
            cut = line_start;
            resume = line_end;
        } else {
            cut = resume = section_end >= 0 ? section_end : (long)length;
        }
        fwrite(text, 1, cut, f);
        if (cut > 0 && text[cut - 1] != '\n')
            fputc('\n', f);
        if (line_start < 0 && section_end < 0)
            fprintf(f, "[%s]\n", app);
        fprintf(f, "%s=%s\n", key, value);
        fwrite(text + resume, 1, length - resume, f);
        if (fclose(f) == 0)
            ok = 1;
        else
            set_error_from_errno();
    }
    free(text);
    free(path);
    return ok;
}
