/*
 * Stand-in for the two INI-file functions of Windows' kernel32.dll that the program declares
 * (GetPrivateProfileString, WritePrivateProfileString). Mono has no kernel32; src/app.config maps
 * kernel32.dll to this library (libkernel32.so) on non-Windows systems. Mono binds the ...A entry
 * points of a `Declare Auto` with UTF-8 strings.
 *
 * As on Windows: section and key names are matched without regard to case; a missing key gives
 * the default; the return value is the number of characters copied, cut to the buffer; a write
 * creates the file, the section and the key, or replaces the value (a NULL value removes the
 * key). Backslashes in the path are read as '/'.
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

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

/* Reads the whole file as lines; returns the count, or 0 when the file can't be read. */
static int read_lines(const char *path, char ***lines)
{
    char *name = unix_path(path), buf[4096];
    FILE *f = fopen(name, "r");
    int n = 0, cap = 16;
    free(name);
    *lines = malloc(cap * sizeof(char *));
    if (!f) return 0;
    while (fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = '\0';
        if (n == cap) *lines = realloc(*lines, (cap *= 2) * sizeof(char *));
        (*lines)[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

static void free_lines(char **lines, int n)
{
    while (n--) free(lines[n]);
    free(lines);
}

/* Section name of a "[name]" line, or NULL; buf receives it. */
static const char *section_of(const char *line, char *buf, size_t size)
{
    char *s, *end;
    strncpy(buf, line, size - 1);
    buf[size - 1] = '\0';
    s = trim(buf);
    if (*s != '[' || !(end = strchr(s, ']'))) return NULL;
    *end = '\0';
    return trim(s + 1);
}

/* Value of a "key=value" line whose key is the one asked, or NULL; buf receives it. */
static const char *value_of(const char *line, const char *key, char *buf, size_t size)
{
    char *eq;
    strncpy(buf, line, size - 1);
    buf[size - 1] = '\0';
    if (!(eq = strchr(buf, '='))) return NULL;
    *eq = '\0';
    if (strcasecmp(trim(buf), key) != 0) return NULL;
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *returned, int size, const char *file)
{
    char **lines, sec[4096], val[4096];
    const char *found = NULL, *name;
    int n = read_lines(file, &lines), i, in_section = 0, len;

    for (i = 0; i < n && !found; i++) {
        if ((name = section_of(lines[i], sec, sizeof sec)))
            in_section = strcasecmp(name, section) == 0;
        else if (in_section)
            found = value_of(lines[i], key, val, sizeof val);
    }
    if (!found) found = def ? def : "";
    if (size <= 0) {
        free_lines(lines, n);
        return 0;
    }
    len = (int)strlen(found);
    if (len > size - 1) len = size - 1;
    memcpy(returned, found, len);
    returned[len] = '\0';
    free_lines(lines, n);
    return len;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char **lines, sec[4096], val[4096], *name = unix_path(file);
    const char *s;
    int n = read_lines(file, &lines), i, in_section = 0, section_end = -1, key_line = -1;
    FILE *f;

    for (i = 0; i < n; i++) {
        if ((s = section_of(lines[i], sec, sizeof sec))) {
            in_section = strcasecmp(s, section) == 0;
            if (in_section) section_end = i + 1;
        } else if (in_section) {
            if (key_line < 0 && value_of(lines[i], key, val, sizeof val)) key_line = i;
            if (*trim(strcpy(val, lines[i]))) section_end = i + 1;
        }
    }
    if (!(f = fopen(name, "w"))) {
        free(name);
        free_lines(lines, n);
        return 0;
    }
    for (i = 0; i < n; i++) {
        if (i == key_line) {
            if (value) fprintf(f, "%s=%s\n", key, value);
            continue;
        }
        fprintf(f, "%s\n", lines[i]);
        if (i + 1 == section_end && key_line < 0 && value) fprintf(f, "%s=%s\n", key, value);
    }
    if (section_end < 0 && value) fprintf(f, "[%s]\n%s=%s\n", section, key, value);
    fclose(f);
    free(name);
    free_lines(lines, n);
    return 1;
}
