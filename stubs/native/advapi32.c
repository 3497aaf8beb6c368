/* Stands in for advapi32's GetUserNameA: the login name of the user running the program. */
#include <string.h>
#include <unistd.h>
#include <pwd.h>

int GetUserNameA(char *buffer, unsigned int *size)
{
    struct passwd *pw = getpwuid(geteuid());
    const char *name = pw ? pw->pw_name : "";
    unsigned int needed = (unsigned int)strlen(name) + 1;
    if (*size < needed) {
        *size = needed;
        return 0;
    }
    memcpy(buffer, name, needed);
    *size = needed; /* characters copied, the terminating NUL included */
    return 1;
}
