/* Stand-in for the Windows DLLs that iBPMCounter calls: winmm.dll's timeGetTime and kernel32's INI
 * file functions GetPrivateProfileString, GetPrivateProfileInt and WritePrivateProfileString.
 * Mono's dllmap in the program's App.config sends those DLLs here on systems other than Windows.
 * Strings arrive as UTF-8; a '\' in a file name is read as '/', as Windows reads both. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

/* Milliseconds from a steady clock, wrapping as Windows' DWORD does. */
uint32_t timeGetTime(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (uint32_t)(now.tv_sec * 1000 + now.tv_nsec / 1000000);
}

static void unix_path(const char *name, char *path, size_t size)
{
    snprintf(path, size, "%s", name);
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
}

/* The whole file as a string; an empty one when it cannot be read. */
static char *load(const char *path)
{
    FILE *f = fopen(path, "rb");
    long size = 0;
    if (f && fseek(f, 0, SEEK_END) == 0)
        size = ftell(f);
    char *text = calloc(1, size > 0 ? size + 1 : 1);
    if (f) {
        rewind(f);
        if (size > 0 && fread(text, 1, size, f) != (size_t)size)
            text[0] = '\0';
        fclose(f);
    }
    return text;
}

static const char *skip_blanks(const char *p)
{
    while (*p == ' ' || *p == '\t')
        p++;
    return p;
}

/* Finds key=value in [section] of text, names ignoring case. Returns the value's start, or NULL,
 * with its length in *len. *insert is where a new key of the section goes (after its last line),
 * or NULL when there is no such section. */
static const char *find(const char *text, const char *section, const char *key, size_t *len,
                        const char **insert)
{
    size_t slen = strlen(section), klen = strlen(key);
    int in_section = 0;
    *insert = NULL;
    for (const char *line = text; *line;) {
        const char *end = line + strcspn(line, "\n");
        const char *next = *end ? end + 1 : end;
        const char *p = skip_blanks(line);
        if (*p == '[') {
            in_section = strncasecmp(p + 1, section, slen) == 0 && p[1 + slen] == ']';
            if (in_section)
                *insert = next;
        } else if (in_section && p < end && *p != '\r') {
            *insert = next;
            if (strncasecmp(p, key, klen) == 0 && *(p = skip_blanks(p + klen)) == '=') {
                p = skip_blanks(p + 1);
                while (end > p && (end[-1] == '\r' || end[-1] == ' ' || end[-1] == '\t'))
                    end--;
                *len = end - p;
                return p;
            }
        }
        line = next;
    }
    return NULL;
}

/* The value of the key, or the default when it is missing, cut to fit size. */
int GetPrivateProfileString(const char *section, const char *key, const char *fallback,
                            char *buffer, int size, const char *file)
{
    char path[4096];
    unix_path(file, path, sizeof path);
    char *text = load(path);
    size_t len = 0;
    const char *insert, *value = find(text, section, key, &len, &insert);
    if (!value) {
        value = fallback ? fallback : "";
        len = strlen(value);
    }
    if (size <= 0)
        len = 0;
    else {
        if (len > (size_t)size - 1)
            len = size - 1;
        memcpy(buffer, value, len);
        buffer[len] = '\0';
    }
    free(text);
    return (int)len;
}

/* The leading decimal number of the value, or the default when the key is missing. */
int GetPrivateProfileInt(const char *section, const char *key, int fallback, const char *file)
{
    char path[4096];
    unix_path(file, path, sizeof path);
    char *text = load(path);
    size_t len;
    const char *insert, *value = find(text, section, key, &len, &insert);
    int result = value ? (int)strtol(value, NULL, 10) : fallback;
    free(text);
    return result;
}

/* Creates the file, the section or the key, or replaces the key's value. */
int WritePrivateProfileString(const char *section, const char *key, const char *string,
                              const char *file)
{
    char path[4096];
    unix_path(file, path, sizeof path);
    char *text = load(path);
    size_t len = 0, total = strlen(text);
    const char *insert, *value = find(text, section, key, &len, &insert);
    FILE *f = fopen(path, "wb");
    if (!f) {
        free(text);
        return 0;
    }
    if (value) {
        fwrite(text, 1, value - text, f);
        fputs(string, f);
        fputs(value + len, f);
    } else {
        const char *at = insert ? insert : text + total;
        fwrite(text, 1, at - text, f);
        if (at > text && at[-1] != '\n')
            fputc('\n', f);
        if (!insert)
            fprintf(f, "[%s]\n", section);
        fprintf(f, "%s=%s\n", key, string);
        fputs(at, f);
    }
    free(text);
    return fclose(f) == 0;
}
