/* Stand-in for the Windows DLL kernel32: its two profile calls WritePrivateProfileString and
 * GetPrivateProfileString, as src/IniFile.vb imports them. Mono loads this file, built as
 * libkernel32.so beside the assembly, for DllImport("kernel32"). It reads and writes real ini
 * files ("[Section]" lines and "key=value" lines); section and key names match without regard to
 * case, "\" counts as a path separator and a relative name is taken from the current folder. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *unix_path(const char *name)
{
    char *path = strdup(name), *c;
    for (c = path; *c; c++)
        if (*c == '\\')
            *c = '/';
    return path;
}

/* Reads the file as lines without their line ends; returns the count, 0 for a missing file. */
static int read_lines(const char *path, char ***lines)
{
    FILE *f = fopen(path, "rb");
    char *text, *line, *next;
    long size;
    int count = 0;
    *lines = NULL;
    if (!f)
        return 0;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    rewind(f);
    text = malloc(size + 1);
    size = (long)fread(text, 1, size, f);
    text[size] = '\0';
    fclose(f);
    *lines = malloc(sizeof(char *) * (size + 1));
    for (line = text; *line; line = next) {
        next = strchr(line, '\n');
        next = next ? next + 1 : line + strlen(line);
        (*lines)[count] = strndup(line, next - line);
        (*lines)[count][strcspn((*lines)[count], "\r\n")] = '\0';
        count++;
    }
    free(text);
    return count;
}

static void free_lines(char **lines, int count)
{
    while (count > 0)
        free(lines[--count]);
    free(lines);
}

static const char *skip_blanks(const char *s)
{
    while (isspace((unsigned char)*s))
        s++;
    return s;
}

/* Compares name with the first len characters of s, blanks at the end of those left out. */
static int same_name(const char *s, size_t len, const char *name)
{
    while (len > 0 && isspace((unsigned char)s[len - 1]))
        len--;
    return len == strlen(name) && strncasecmp(s, name, len) == 0;
}

/* Returns 1 when the line opens a section, 2 when it opens the named one, else 0. */
static int section_of(const char *line, const char *section)
{
    const char *s = skip_blanks(line), *end;
    if (*s != '[' || !(end = strchr(s, ']')))
        return 0;
    s = skip_blanks(s + 1);
    return same_name(s, end - s, section) ? 2 : 1;
}

/* Returns the value of a "key=value" line for the named key, else NULL. */
static const char *value_of(const char *line, const char *key)
{
    const char *s = skip_blanks(line), *eq = strchr(s, '=');
    if (!eq || *s == ';' || !same_name(s, eq - s, key))
        return NULL;
    return skip_blanks(eq + 1);
}

int GetPrivateProfileString(const char *section, const char *key, const char *fallback,
                            char *result, int size, const char *file)
{
    char *path = unix_path(file), **lines;
    int count = read_lines(path, &lines), i, inside = 0, len;
    const char *value = NULL;
    for (i = 0; i < count && !value; i++) {
        int kind = section_of(lines[i], section);
        if (kind)
            inside = kind == 2;
        else if (inside)
            value = value_of(lines[i], key);
    }
    if (!value)
        value = fallback ? fallback : "";
    len = 0;
    if (size > 0) {
        len = (int)strlen(value);
        if (len > size - 1)
            len = size - 1;
        memcpy(result, value, len);
        while (len > 0 && isspace((unsigned char)result[len - 1]))
            len--;
        result[len] = '\0';
    }
    free_lines(lines, count);
    free(path);
    return len;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value,
                              const char *file)
{
    char *path = unix_path(file), **lines;
    int count = read_lines(path, &lines), i, inside = 0, insert_at = -1, replace_at = -1;
    FILE *f;
    for (i = 0; i < count && replace_at < 0; i++) {
        int kind = section_of(lines[i], section);
        if (kind)
            inside = kind == 2;
        if (inside && *skip_blanks(lines[i]))
            insert_at = i + 1;
        if (!kind && inside && value_of(lines[i], key))
            replace_at = i;
    }
    f = fopen(path, "w");
    free(path);
    if (!f) {
        free_lines(lines, count);
        return 0;
    }
    if (replace_at >= 0)
        insert_at = replace_at;
    for (i = 0; i < count; i++) {
        if (i == insert_at)
            fprintf(f, "%s=%s\n", key, value);
        if (i != replace_at)
            fprintf(f, "%s\n", lines[i]);
    }
    if (insert_at < 0)
        fprintf(f, "[%s]\n", section);
    if (insert_at < 0 || insert_at == count)
        fprintf(f, "%s=%s\n", key, value);
    free_lines(lines, count);
    return fclose(f) == 0;
}
