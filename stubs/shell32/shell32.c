/* Stand-in for the three calls Form1 makes into Windows' shell32.dll, which this machine
 * lacks: DragAcceptFiles, DragQueryFile (ANSI, as the Declare is) and DragFinish. Built as
 * libshell32.so.
 * A drop handle is laid out as the shell lays it out: a DROPFILES header whose first field
 * is the offset of the names, each name NUL-ended, the list ended by an empty name. */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define MAX_WINDOWS 64

static void *accepting[MAX_WINDOWS];

/* Marks the window as taking drops, or no longer taking them. */
long DragAcceptFiles(void *hwnd, int accept)
{
    int i, free_slot = -1;
    for (i = 0; i < MAX_WINDOWS; i++) {
        if (accepting[i] == hwnd) {
            if (!accept)
                accepting[i] = NULL;
            return 0;
        }
        if (accepting[i] == NULL && free_slot < 0)
            free_slot = i;
    }
    if (accept && free_slot >= 0)
        accepting[free_slot] = hwnd;
    return 0;
}

/* Index -1 (0xFFFFFFFF) gives the count of names. A valid index copies that name into
 * the buffer, cut to fit, and gives the length copied; with no buffer it gives the name's
 * length. Past the last name it gives 0 and writes nothing. */
int32_t DragQueryFile(void *hdrop, int32_t ifile, char *fname, int32_t fnsize)
{
    const char *name = (const char *)hdrop + *(const uint32_t *)hdrop;
    int32_t count = 0;
    size_t len;

    while (*name && (ifile < 0 || count < ifile)) {
        name += strlen(name) + 1;
        count++;
    }
    if (ifile < 0)
        return count;
    if (!*name)
        return 0;
    len = strlen(name);
    if (!fname)
        return (int32_t)len;
    if (fnsize <= 0)
        return 0;
    if (len > (size_t)fnsize - 1)
        len = (size_t)fnsize - 1;
    memcpy(fname, name, len);
    fname[len] = '\0';
    return (int32_t)len;
}

/* Frees the drop handle. */
void DragFinish(void *hdrop)
{
    free(hdrop);
}
