/* Stands in for ole32's CoRegisterMessageFilter: keeps the registered filter, hands back the previous one. */
#include <stddef.h>

typedef struct IUnknown IUnknown;
struct IUnknown {
    struct {
        int (*QueryInterface)(IUnknown *, const void *, void **);
        unsigned long (*AddRef)(IUnknown *);
        unsigned long (*Release)(IUnknown *);
    } *lpVtbl;
};

static IUnknown *registered;

int CoRegisterMessageFilter(IUnknown *filter, IUnknown **previous)
{
    if (filter)
        filter->lpVtbl->AddRef(filter);
    if (previous)
        *previous = registered; /* the caller takes over our reference */
    else if (registered)
        registered->lpVtbl->Release(registered);
    registered = filter;
    return 0; /* S_OK */
}
