/* Stand-in for the Windows DLL kernel32 (not to be had here): the two INI file calls that
 * Module1 declares, reading and writing real INI files. Built into libkernel32.so, which Mono
 * finds beside the assembly that declares them. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

/* A file name with Windows separators, taken as a Unix path. */
static void unix_path(const char *name, char *path, size_t size)
{
    char *p;
    snprintf(path, size, "%s", name);
    for (p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
}

/* The whole file, NUL-terminated; an empty text when the file is missing. */
static char *read_all(const char *path, size_t *length)
{
    FILE *f = fopen(path, "rb");
    char *text;
    long size = 0;
    if (f && fseek(f, 0, SEEK_END) == 0)
        size = ftell(f);
    if (size < 0)
        size = 0;
    text = malloc((size_t)size + 1);
    if (f) {
        rewind(f);
        size = (long)fread(text, 1, (size_t)size, f);
        fclose(f);
    }
    text[size] = '\0';
    *length = (size_t)size;
    return text;
}

/* Trims the blanks around [*start, *end). */
static void trim(const char **start, const char **end)
{
    while (*start < *end && isspace((unsigned char)**start))
        (*start)++;
    while (*end > *start && isspace((unsigned char)(*end)[-1]))
        (*end)--;
}

static int same_name(const char *start, const char *end, const char *name)
{
    return (size_t)(end - start) == strlen(name) && strncasecmp(start, name, (size_t)(end - start)) == 0;
}

/* Where a key stands in a section. When the key is found, line and line_end hold its line and
 * value and value_end its value; section_end is the end of the section's last line that is not
 * blank, or NULL when the section is missing. */
struct place {
    const char *line, *line_end, *value, *value_end, *section_end;
};

static int find_key(const char *text, const char *section, const char *key, struct place *at)
{
    const char *line = text, *next, *start, *end, *equals;
    int inside = 0;
    memset(at, 0, sizeof *at);
    for (; *line; line = next) {
        next = strchr(line, '\n');
        next = next ? next + 1 : line + strlen(line);
        start = line;
        end = next;
        trim(&start, &end);
        if (start < end && *start == '[' && end[-1] == ']') {
            start++;
            end--;
            trim(&start, &end);
            inside = same_name(start, end, section);
            if (inside)
                at->section_end = next;
            continue;
        }
        if (!inside || start == end)
            continue;
        at->section_end = next;
        equals = memchr(start, '=', (size_t)(end - start));
        if (equals) {
            const char *name_end = equals;
            trim(&start, &name_end);
            if (same_name(start, name_end, key)) {
                at->line = line;
                at->line_end = next;
                at->value = equals + 1;
                at->value_end = end;
                trim(&at->value, &at->value_end);
                return 1;
            }
        }
    }
    return 0;
}

int GetPrivateProfileStringA(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                             char *lpReturnedString, int nSize, const char *lpFileName)
{
    char path[4096];
    size_t length, count;
    char *text;
    const char *value, *value_end;
    struct place at;
    if (nSize <= 0)
        return 0;
    unix_path(lpFileName, path, sizeof path);
    text = read_all(path, &length);
    if (lpAppName && lpKeyName && find_key(text, lpAppName, lpKeyName, &at)) {
        value = at.value;
        value_end = at.value_end;
    } else {
        value = lpDefault ? lpDefault : "";
        value_end = value + strlen(value);
        trim(&value, &value_end);
    }
    count = (size_t)(value_end - value);
    if (count > (size_t)nSize - 1)
        count = (size_t)nSize - 1;
    memcpy(lpReturnedString, value, count);
    lpReturnedString[count] = '\0';
    free(text);
    return (int)count;
}

int WritePrivateProfileStringA(const char *lpAppName, const char *lpKeyName, const char *lpString,
                               const char *lpFileName)
{
    char path[4096];
    size_t length;
    char *text;
    FILE *f;
    struct place at;
    int written = 0;
    if (!lpAppName || !lpKeyName || !lpString)
        return 0;
    unix_path(lpFileName, path, sizeof path);
    text = read_all(path, &length);
    f = fopen(path, "wb");
    if (f) {
        if (find_key(text, lpAppName, lpKeyName, &at)) {
            fwrite(text, 1, (size_t)(at.line - text), f);
            fprintf(f, "%s=%s\r\n", lpKeyName, lpString);
            fputs(at.line_end, f);
        } else if (at.section_end) {
            fwrite(text, 1, (size_t)(at.section_end - text), f);
            if (at.section_end > text && at.section_end[-1] != '\n')
                fputs("\r\n", f);
            fprintf(f, "%s=%s\r\n", lpKeyName, lpString);
            fputs(at.section_end, f);
        } else {
            fputs(text, f);
            if (length > 0 && text[length - 1] != '\n')
                fputs("\r\n", f);
            fprintf(f, "[%s]\r\n%s=%s\r\n", lpAppName, lpKeyName, lpString);
        }
        written = fclose(f) == 0;
    }
    free(text);
    return written;
}
