/* Stand-in for the two profile functions of Windows' kernel32 that Form1 declares, so that its
   settings.ini can be read and written under Mono, which loads this as libkernel32.so.
   GetPrivateProfileString and WritePrivateProfileString keep Windows' meaning for a section,
   a key and a value given; section and key names match whatever their case. A Windows path's
   "\" is read as "/". Mono hands the strings over as UTF-8. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *read_file(const char *path, char *unix_path)
{
    size_t i, n = 0;
    long size;
    char *text;
    FILE *f;

    for (i = 0; path[i] && i < 4095; i++)
        unix_path[i] = path[i] == '\\' ? '/' : path[i];
    unix_path[i] = '\0';

    f = fopen(unix_path, "rb");
    if (!f)
        return calloc(1, 1);
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    fseek(f, 0, SEEK_SET);
    text = calloc(1, size + 1);
    if (text && size > 0)
        n = fread(text, 1, size, f);
    if (text)
        text[n] = '\0';
    fclose(f);
    return text;
}

/* The text between start and end with the white space at both ends left out. */
static void trimmed(const char *start, const char *end, const char **from, size_t *len)
{
    while (start < end && isspace((unsigned char)*start))
        start++;
    while (end > start && isspace((unsigned char)end[-1]))
        end--;
    *from = start;
    *len = end - start;
}

static int same_name(const char *a, size_t a_len, const char *b)
{
    return a_len == strlen(b) && strncasecmp(a, b, a_len) == 0;
}

/* Finds key in [section]: value_start/value_end bound the rest of its line after "="; section_end
   is where a new key of that section goes (NULL where the section is missing). Returns whether the
   key is there. */
static int find_key(const char *text, const char *section, const char *key,
                            const char **value_start, const char **value_end, const char **section_end)
{
    const char *line = text, *end, *name, *eq;
    size_t len;
    int in_section = 0;

    *section_end = NULL;
    while (*line) {
        end = line + strcspn(line, "\n");
        trimmed(line, end, &name, &len);
        if (len >= 2 && name[0] == '[' && name[len - 1] == ']') {
            trimmed(name + 1, name + len - 1, &name, &len);
            in_section = same_name(name, len, section);
        } else if (in_section && (eq = memchr(line, '=', end - line)) != NULL) {
            trimmed(line, eq, &name, &len);
            if (same_name(name, len, key)) {
                *value_start = eq + 1;
                *value_end = end;
                return 1;
            }
        }
        line = *end ? end + 1 : end;
        if (in_section && len > 0)
            *section_end = line;
    }
    return 0;
}

int GetPrivateProfileString(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                            char *lpReturnedString, int nSize, const char *lpFileName)
{
    char path[4096];
    char *text;
    const char *from = lpDefault ? lpDefault : "", *to, *section_end;
    size_t len;

    if (nSize <= 0)
        return 0;
    text = read_file(lpFileName, path);
    if (text && find_key(text, lpAppName, lpKeyName, &from, &to, &section_end))
        trimmed(from, to, &from, &len);
    else
        len = strlen(from);
    if (len > (size_t)nSize - 1)
        len = nSize - 1;
    memcpy(lpReturnedString, from, len);
    lpReturnedString[len] = '\0';
    free(text);
    return (int)len;
}

int WritePrivateProfileString(const char *lpAppName, const char *lpKeyName, const char *lpString,
                              const char *lpFileName)
{
    char path[4096];
    char *text = read_file(lpFileName, path);
    const char *value_start, *value_end, *section_end;
    FILE *f;
    int ok;

    if (!text)
        return 0;
    f = fopen(path, "wb");
    if (!f) {
        free(text);
        return 0;
    }
    if (find_key(text, lpAppName, lpKeyName, &value_start, &value_end, &section_end)) {
        /* the value is replaced, the rest of the file stays */
        fwrite(text, 1, value_start - text, f);
        fputs(lpString, f);
        fputs(value_end > value_start && value_end[-1] == '\r' ? value_end - 1 : value_end, f);
    } else if (section_end) {
        fwrite(text, 1, section_end - text, f);
        if (section_end > text && section_end[-1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "%s=%s\r\n", lpKeyName, lpString);
        fputs(section_end, f);
    } else {
        fputs(text, f);
        if (*text && text[strlen(text) - 1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "[%s]\r\n%s=%s\r\n", lpAppName, lpKeyName, lpString);
    }
    ok = fclose(f) == 0;
    free(text);
    return ok;
}
