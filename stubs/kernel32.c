/* Stand-in for the Windows kernel32.dll: the profile (INI file) API that RenleNix calls, doing the
 * real work on the file. Strings arrive as UTF-8; section and key names match without regard to
 * case, as on Windows. Built as libkernel32.so, which Mono loads for Lib "kernel32". */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

#define MAX_LINE 4096

static char *trim(char *s)
{
    char *end;
    while (isspace((unsigned char)*s)) s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1])) *--end = '\0';
    return s;
}

/* Returns the section name when line is "[name]", else NULL. */
static char *section_of(char *line)
{
    char *s = trim(line), *close;
    if (*s != '[' || !(close = strchr(s, ']'))) return NULL;
    *close = '\0';
    return trim(s + 1);
}

/* Returns the value when line is "key=value" for the given key, else NULL. */
static char *value_of(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (!eq) return NULL;
    *eq = '\0';
    if (strcasecmp(trim(line), key) != 0) return NULL;
    return trim(eq + 1);
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buffer, int size, const char *file)
{
    char line[MAX_LINE], *name, *value;
    const char *found = def ? def : "";
    int in_section = 0, len;
    FILE *f = fopen(file, "r");

    if (f) {
        while (fgets(line, sizeof line, f)) {
            char copy[MAX_LINE];
            strcpy(copy, line);
            if ((name = section_of(copy))) {
                in_section = strcasecmp(name, section) == 0;
            } else if (in_section && (value = value_of(line, key))) {
                found = value;
                break;
            }
        }
    }
    if (size <= 0) {
        len = 0;
    } else {
        len = (int)strlen(found);
        if (len > size - 1) len = size - 1;
        memmove(buffer, found, len);
        buffer[len] = '\0';
    }
    if (f) fclose(f);
    return len;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value, const char *file)
{
    char **lines = NULL, line[MAX_LINE], copy[MAX_LINE], *name;
    int count = 0, i, in_section = 0, section_end = -1, key_line = -1;
    FILE *f = fopen(file, "r");

    if (f) {
        while (fgets(line, sizeof line, f)) {
            lines = realloc(lines, (count + 1) * sizeof *lines);
            lines[count] = strdup(line);
            strcpy(copy, line);
            if ((name = section_of(copy))) {
                in_section = strcasecmp(name, section) == 0;
                if (in_section) section_end = count + 1;
            } else if (in_section) {
                if (*trim(copy)) section_end = count + 1;
                strcpy(copy, line);
                if (key_line < 0 && value_of(copy, key)) key_line = count;
            }
            count++;
        }
        fclose(f);
    }
    if (!(f = fopen(file, "w"))) return 0;
    for (i = 0; i < count; i++) {
        if (i == key_line) {
            fprintf(f, "%s=%s\n", key, value);
        } else {
            fputs(lines[i], f);
            if (!strchr(lines[i], '\n')) fputc('\n', f);
        }
        if (i + 1 == section_end && key_line < 0) fprintf(f, "%s=%s\n", key, value);
        free(lines[i]);
    }
    if (section_end < 0) fprintf(f, "[%s]\n%s=%s\n", section, key, value);
    free(lines);
    return fclose(f) == 0;
}
