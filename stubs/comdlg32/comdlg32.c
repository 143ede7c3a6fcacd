/*
 * Stand-in for comdlg32.dll's GetOpenFileNameA and GetSaveFileNameA on this machine, which has no
 * Windows DLLs. It takes the OPENFILENAME structure as OposModule.vb declares it and as Mono marshals
 * it on 64-bit Linux (Integer fields of 4 bytes, String fields as pointers to ANSI text), shows a
 * real file chooser (zenity) with the structure's title, initial folder and filter, whose patterns
 * match in any case as on Windows, and writes the chosen path into lpstrFile within nMaxFile.
 * Cancel returns 0. The program's config maps comdlg32.dll to this library with Mono's dllmap.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <sys/wait.h>

typedef struct {
    int lStructSize;
    int hwndOwner;
    int hInstance;
    const char *lpstrFilter;
    char *lpstrCustomFilter;
    int nMaxCustFilter;
    int nFilterIndex;
    char *lpstrFile;
    int nMaxFile;
    char *lpstrFileTitle;
    int nMaxFileTitle;
    const char *lpstrInitialDir;
    const char *lpstrTitle;
    int Flags;
    short nFileOffset;
    short nFileExtension;
    const char *lpstrDefExt;
    int lCustData;
    int lpfnHook;
    const char *lpTemplateName;
} OPENFILENAME;

#define MAX_ARGS 32

/* A copy of a Windows path with the backslashes turned into slashes. */
static char *unix_path(const char *path)
{
    char *copy = strdup(path ? path : "");
    for (char *p = copy; *p; p++)
        if (*p == '\\')
            *p = '/';
    return copy;
}

/* Appends one character of a pattern to arg: ';' parts patterns, a letter matches in either case. */
static void add_pattern_char(char *arg, char c)
{
    size_t n = strlen(arg);
    if (isalpha((unsigned char)c))
        sprintf(arg + n, "[%c%c]", tolower((unsigned char)c), toupper((unsigned char)c));
    else
        sprintf(arg + n, "%c", c == ';' ? ' ' : c);
}

/*
 * Runs zenity and reads the chosen path. The filter is pairs of description and pattern, each
 * ended by a null character, the list ended by an empty description; patterns are split by ';'.
 */
static int choose_file(OPENFILENAME *ofn, int save)
{
    char *argv[MAX_ARGS];
    int argc = 0;
    argv[argc++] = "zenity";
    argv[argc++] = "--file-selection";
    if (save) {
        argv[argc++] = "--save";
        argv[argc++] = "--confirm-overwrite";
    }
    if (ofn->lpstrTitle && *ofn->lpstrTitle) {
        argv[argc] = malloc(strlen(ofn->lpstrTitle) + 9);
        sprintf(argv[argc++], "--title=%s", ofn->lpstrTitle);
    }
    if (ofn->lpstrInitialDir && *ofn->lpstrInitialDir) {
        char *dir = unix_path(ofn->lpstrInitialDir);
        argv[argc] = malloc(strlen(dir) + 13);
        sprintf(argv[argc++], "--filename=%s%s", dir, dir[strlen(dir) - 1] == '/' ? "" : "/");
        free(dir);
    }
    for (const char *f = ofn->lpstrFilter; f && *f && argc < MAX_ARGS - 2;) {
        const char *pattern = f + strlen(f) + 1;
        char *arg = malloc(5 * strlen(f) + 4 * strlen(pattern) + 20);
        sprintf(arg, "--file-filter=%s |", f);
        for (const char *p = pattern; *p; p++)
            add_pattern_char(arg, *p);
        if (!*pattern) {
            /* Mono passes the filter only up to its first null character: the patterns are then
               taken from the description's parentheses, as in "Bitmap Files (*.bmp)". */
            const char *open = strrchr(f, '('), *close = strrchr(f, ')');
            if (open && close > open) {
                for (const char *p = open + 1; p < close; p++)
                    add_pattern_char(arg, *p);
            } else {
                strcat(arg, " *");
            }
        }
        argv[argc++] = arg;
        if (!*pattern)
            break;
        f = pattern + strlen(pattern) + 1;
    }
    argv[argc] = NULL;

    int out[2];
    if (pipe(out) != 0)
        return 0;
    pid_t pid = fork();
    if (pid == 0) {
        dup2(out[1], 1);
        close(out[0]);
        close(out[1]);
        execvp(argv[0], argv);
        _exit(127);
    }
    close(out[1]);
    char chosen[4096];
    size_t len = 0;
    ssize_t got;
    while (len < sizeof chosen - 1 && (got = read(out[0], chosen + len, sizeof chosen - 1 - len)) > 0)
        len += (size_t)got;
    close(out[0]);
    int status = 0;
    waitpid(pid, &status, 0);
    while (len > 0 && (chosen[len - 1] == '\n' || chosen[len - 1] == '\r'))
        len--;
    chosen[len] = '\0';
    if (pid < 0 || !WIFEXITED(status) || WEXITSTATUS(status) != 0 || len == 0)
        return 0;

    if (ofn->lpstrFile && ofn->nMaxFile > 0) {
        strncpy(ofn->lpstrFile, chosen, (size_t)ofn->nMaxFile - 1);
        ofn->lpstrFile[ofn->nMaxFile - 1] = '\0';
        const char *name = strrchr(ofn->lpstrFile, '/');
        const char *dot = strrchr(ofn->lpstrFile, '.');
        ofn->nFileOffset = (short)(name ? name - ofn->lpstrFile + 1 : 0);
        ofn->nFileExtension = (short)(dot && (!name || dot > name) ? dot - ofn->lpstrFile + 1 : 0);
    }
    return 1;
}

int GetOpenFileNameA(OPENFILENAME *ofn)
{
    return choose_file(ofn, 0);
}

int GetSaveFileNameA(OPENFILENAME *ofn)
{
    return choose_file(ofn, 1);
}
