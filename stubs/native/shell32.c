/* Stands in for shell32's ShellExecuteA: "open" (or no verb) on a file starts the text viewer (notepad, found on PATH) on it,
   as a Windows desktop opens a text file; returns a value above 32 on success, else an SE_ERR_ code. */
#include <spawn.h>
#include <string.h>
#include <unistd.h>

extern char **environ;

int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters, const char *directory, int show)
{
    pid_t pid;
    char *argv[] = { "notepad", (char *)file, NULL };
    (void)hwnd; (void)parameters; (void)directory; (void)show;
    if (operation && *operation && strcmp(operation, "open") != 0)
        return 31; /* SE_ERR_NOASSOC */
    if (!file || access(file, F_OK) != 0)
        return 2; /* SE_ERR_FNF */
    if (posix_spawnp(&pid, "notepad", NULL, NULL, argv, environ) != 0)
        return 31;
    return 42;
}
