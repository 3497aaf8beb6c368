/* Stands in for shell32's ShellExecuteA: "open" (or no verb) on a file starts the text viewer (notepad, found on PATH) on it,
   as a Windows desktop opens a text file; a path's backslashes are read as separators (as MONO_IOMAP=all reads them).
   Returns a value above 32 on success, else an SE_ERR_ code. */
#include <spawn.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

extern char **environ;

int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters, const char *directory, int show)
{
    pid_t pid;
    char *path, *p;
    int result = 42;
    (void)hwnd; (void)parameters; (void)directory; (void)show;
    if (operation && *operation && strcmp(operation, "open") != 0)
        return 31; /* SE_ERR_NOASSOC */
    if (!file)
        return 2; /* SE_ERR_FNF */
    path = strdup(file);
    for (p = path; *p; p++)
        if (*p == '\\') *p = '/';
    char *argv[] = { "notepad", path, NULL };
    if (access(path, F_OK) != 0)
        result = 2;
    else if (posix_spawnp(&pid, "notepad", NULL, NULL, argv, environ) != 0)
        result = 31;
    free(path);
    return result;
}
