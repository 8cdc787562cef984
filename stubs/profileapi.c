/*
 * Stand-in for the Windows profile API of KERNEL32.DLL (GetPrivateProfileStringA and
 * WritePrivateProfileStringA), which IniFileIO declares and which Mono cannot find off Windows.
 * Built by src/SerialCommandTester.vbproj into libprofileapi.so; the dllmap in src/App.config
 * points KERNEL32.DLL at it. It reads and writes a real INI file: [section] lines and key=value
 * lines, names compared without regard to case. Only the calls the program makes are served.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

/* The program joins paths with backslashes; they become slashes here. */
static void unix_path(const char *path, char *out, size_t size)
{
    size_t i;
    for (i = 0; path[i] != '\0' && i < size - 1; i++)
        out[i] = path[i] == '\\' ? '/' : path[i];
    out[i] = '\0';
}

/* Reads the whole file into a null-terminated buffer, or returns NULL when it cannot be read. */
static char *read_file(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *text;
    long size;
    if (f == NULL)
        return NULL;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    fseek(f, 0, SEEK_SET);
    text = malloc(size + 1);
    size = (long)fread(text, 1, size, f);
    text[size] = '\0';
    fclose(f);
    return text;
}

/* Trims white space from both ends of line in place and returns its start. */
static char *trim(char *line)
{
    char *end;
    while (isspace((unsigned char)*line))
        line++;
    end = line + strlen(line);
    while (end > line && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return line;
}

/* Tells whether the trimmed line is the header of section; sets *header for any header. */
static int is_section(const char *line, const char *section, int *header)
{
    size_t n = strlen(line);
    *header = n >= 2 && line[0] == '[' && line[n - 1] == ']';
    return *header && n - 2 == strlen(section) && strncasecmp(line + 1, section, n - 2) == 0;
}

/* Returns the value of the trimmed line when it sets key, or NULL. */
static char *key_value(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (eq == NULL)
        return NULL;
    *eq = '\0';
    if (strcasecmp(trim(line), key) != 0) {
        *eq = '=';
        return NULL;
    }
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *returned, int size, const char *file)
{
    char path[4096];
    char *text, *line, *value, *saveptr;
    const char *found = def;
    int in_section = 0, header, hit, n;

    unix_path(file, path, sizeof path);
    text = read_file(path);
    for (line = text ? strtok_r(text, "\r\n", &saveptr) : NULL; line != NULL;
         line = strtok_r(NULL, "\r\n", &saveptr)) {
        line = trim(line);
        hit = is_section(line, section, &header);
        if (header)
            in_section = hit;
        else if (in_section && (value = key_value(line, key)) != NULL) {
            found = value;
            break;
        }
    }
    n = (int)strlen(found);
    if (n > size - 1)
        n = size - 1;
    memcpy(returned, found, n);
    returned[n] = '\0';
    free(text);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char path[4096];
    char *text, *line, *copy, *trimmed, *saveptr;
    int in_section = 0, seen = 0, done = 0, header, hit;
    FILE *f;

    unix_path(file, path, sizeof path);
    text = read_file(path);
    f = fopen(path, "wb");
    if (f == NULL) {
        free(text);
        return 0;
    }
    for (line = text ? strtok_r(text, "\r\n", &saveptr) : NULL; line != NULL;
         line = strtok_r(NULL, "\r\n", &saveptr)) {
        copy = strdup(line);
        trimmed = trim(copy);
        hit = is_section(trimmed, section, &header);
        if (header) {
            if (in_section && !done) {
                fprintf(f, "%s=%s\r\n", key, value);
                done = 1;
            }
            in_section = hit;
            seen |= hit;
        } else if (in_section && !done && key_value(trimmed, key) != NULL) {
            fprintf(f, "%s=%s\r\n", key, value);
            done = 1;
            free(copy);
            continue;
        }
        free(copy);
        fprintf(f, "%s\r\n", line);
    }
    if (!done) {
        if (!seen)
            fprintf(f, "[%s]\r\n", section);
        fprintf(f, "%s=%s\r\n", key, value);
    }
    free(text);
    return fclose(f) == 0;
}
