/* Stands in for user32's LoadStringA: reads string uID of a resource file that kernel32's LoadLibraryExA mapped
   (the handle is its address): the file's lines are "<id><TAB><text>". Returns the length copied, 0 if absent. */
#include <stdlib.h>
#include <string.h>

int LoadStringA(int hInstance, unsigned int uID, char *lpBuffer, int cchBufferMax)
{
    const char *p = (const char *)(long)hInstance;
    while (p && *p) {
        char *end;
        unsigned long id = strtoul(p, &end, 10);
        size_t len = strcspn(p, "\n");
        if (end != p && *end == '\t' && id == uID) {
            size_t n = strcspn(end + 1, "\r\n");
            if (cchBufferMax <= 0) return 0;
            if (n > (size_t)cchBufferMax - 1) n = cchBufferMax - 1;
            memcpy(lpBuffer, end + 1, n);
            lpBuffer[n] = 0;
            return (int)n;
        }
        p += len + (p[len] ? 1 : 0);
    }
    return 0;
}
