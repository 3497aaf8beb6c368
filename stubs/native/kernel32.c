/* Stands in for kernel32's CreateProcessA (the command line, backslashes read as '/', runs through /bin/sh; the
   process handle is the process id), WaitForSingleObject on such a handle, CloseHandle and Sleep. */
#include <errno.h>
#include <spawn.h>
#include <stdio.h>
#include <string.h>
#include <stdlib.h>
#include <sys/mman.h>
#include <sys/wait.h>
#include <time.h>

extern char **environ;

typedef struct { int hProcess, hThread, dwProcessId, dwThreadId; } PROCESS_INFORMATION;

int CreateProcessA(int app, const char *cmdline, int pa, int ta, int inherit, int flags, int env, int dir,
                   void *startup, PROCESS_INFORMATION *pi)
{
    char *cmd = strdup(cmdline), *p;
    char *argv[] = { "sh", "-c", cmd, NULL };
    pid_t pid;
    for (p = cmd; *p; p++)
        if (*p == '\\') *p = '/';
    int rc = posix_spawn(&pid, "/bin/sh", NULL, NULL, argv, environ);
    free(cmd);
    if (rc != 0) return 0;
    pi->hProcess = pi->dwProcessId = pid;
    pi->hThread = pi->dwThreadId = 0;
    return 1;
}

void Sleep(int ms)
{
    struct timespec t = { ms / 1000, (long)(ms % 1000) * 1000000L };
    while (nanosleep(&t, &t) == -1 && errno == EINTR) ;
}

/* 0 = signalled (the process ended), 0x102 = timed out; -1 ms waits without end. */
int WaitForSingleObject(int handle, int ms)
{
    int status;
    for (;;) {
        pid_t r = waitpid(handle, &status, WNOHANG);
        if (r == handle || (r == -1 && errno != EINTR)) return 0;
        if (ms == 0) return 0x102;
        Sleep(10);
        if (ms > 0) ms = ms > 10 ? ms - 10 : 0;
    }
}

int CloseHandle(int handle) { return 1; }

/* LoadLibraryExA of a resource file (as a data file, e.g. a .drx: text lines, see user32.c; backslashes read as '/') maps
   it below 2 GB and returns its address as the handle, 0 if it cannot be read; FreeLibrary unmaps it. */
int LoadLibraryExA(const char *name, int file, int flags)
{
    char *path = strdup(name), *p;
    FILE *f;
    long size;
    char *base;
    for (p = path; *p; p++)
        if (*p == '\\') *p = '/';
    f = fopen(path, "rb");
    free(path);
    if (!f) return 0;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    rewind(f);
    base = mmap(NULL, size + 1, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
    if (base == MAP_FAILED || fread(base, 1, size, f) != (size_t)size) base = NULL;
    fclose(f);
    return (int)(long)base;
}

int FreeLibrary(int module)
{
    char *base = (char *)(long)module;
    return base && munmap(base, strlen(base) + 1) == 0;
}
